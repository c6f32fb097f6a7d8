' Shows a modal, themed replacement for the standard message box and returns the button that
' closed it. Every public Show overload ends in the owner-taking overload. That overload builds a
' CustomMessageBox and picks its colours: an explicit brush first, then the BrushBackgroundMissing
' event, then the "AppAvalonTheme" resource. It then picks an icon, either the one passed in or
' one found in the Assets cache by MessageBoxImage, localizes the button captions, and decides
' whether to centre on an owner or on the screen. It then blocks in ShowDialog until a button
' click or Escape stores the answer in _result. The shared constructor fills a static,
' lock-guarded image cache from the Assets folder beside the executable, and later lookups add
' files or pack resources to it on demand. Once the native window exists, the minimize and
' maximize boxes are removed, and a message hook suppresses the Alt+Space menu and lets the top
' bar act as a caption for dragging.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Interop
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

''' <summary>
''' Interaktionslogik für CustomMessageBox.xaml
''' </summary>
Partial Public Class CustomMessageBox
    Inherits Window

#Region "To load ressources from the current assembly"

    ''' <summary>
    ''' Value that Show returns after the dialog closes; it stays None when the window closes
    ''' without a button click or the Escape handler, for example through the system close command.
    ''' </summary>
    Private _result As MessageBoxResult = MessageBoxResult.None

    ''' <summary>
    ''' Event wird ausgelöst, wenn kein Hintergrund-Brush übergeben wurde.
    ''' Ein Handler kann args.Brush setzen (z.B. aus einer eigenen Theme Quelle).
    ''' </summary>
    Public Shared Event BrushBackgroundMissing As EventHandler(Of BrushBackgroundMissingEventArgs)

    ''' <summary>
    ''' Shared holder for two named gradient brushes. Each field is resolved once through GetBrush
    ''' when the class is first used, so a resource added to the application later is not seen, and
    ''' an unknown key leaves the property Nothing for the rest of the process.
    ''' </summary>
    Public NotInheritable Class LinearGradientBrushes
        Shared _IXVIVANIppExport As Brush = GetBrush("IXVIVANIppExport_LinearGradientBrush")
        Shared _Starter As Brush = GetBrush("Starter_LinearGradientBrush")

        ''' <summary>
        ''' The private constructor prevents instances; the class is used only through its shared
        ''' properties.
        ''' </summary>
        Private Sub New()

        End Sub

        Public Shared ReadOnly Property IXVIVANIppExport() As Brush
            Get
                Return _IXVIVANIppExport
            End Get
        End Property

        Public Shared ReadOnly Property Starter() As Brush
            Get
                Return _Starter
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Gibt einen Brush aus dem Theme / den Resources zurück.
    ''' Reihenfolge:
    ''' 1. Anwendungsressource (TryFindResource)
    ''' 2. Application.Resources direkt
    ''' 3. Eigenes Ressourcen-Dictionary (Themes/Brushes.xaml, falls vorhanden)
    ''' 4. Fallback (Nothing)
    ''' </summary>
    Public Shared Function GetBrush(key As String) As Brush
        ' Thin public entry point; the lookup order and the swallowing of every error live in
        ' LoadBrush, so callers get Nothing instead of an exception for an unknown or failing key.
        Return LoadBrush(key)
    End Function

    ''' <summary>
    ''' Versucht Brushes aus verschiedenen Quellen zu holen.
    ''' </summary>
    Private Shared Function LoadBrush(key As String) As Brush
        ' Any exception in the steps below, including a failed load of the library dictionary,
        ' ends in the Return Nothing at the bottom.
        Try

            ' 1. Direkt in Application.Resources (falls bereits geladen)
            If Application.Current IsNot Nothing Then
                Try
                    ' TryFindResource also searches merged and theme dictionaries; TryCast gives
                    ' Nothing when the key exists but holds a non-Brush such as a Color, so the
                    ' search goes on instead of failing.
                    Dim brush = TryCast(Application.Current.TryFindResource(key), Brush)
                    If brush IsNot Nothing Then Return brush
                Catch
                    ' ignorieren – fallback weiter unten
                End Try

                ' Second check against the application's own dictionary only, reached when the
                ' wider search found nothing usable or threw.
                If Application.Current.Resources.Contains(key) Then
                    Dim br = TryCast(Application.Current.Resources(key), Brush)
                    If br IsNot Nothing Then Return br
                End If
            End If

            ' 2. Eigenes Dictionary dieser Assembly
            Dim assemblyName = GetType(CustomMessageBox).Assembly.GetName().Name
            ' The pack URI is built from this library's assembly name, so the dictionary is taken
            ' from the library even when another executable calls it; a missing resource file
            ' makes the Source assignment throw and falls into the outer Catch.
            Dim brushesUri = New Uri($"pack://application:,,,/{assemblyName};component/Themes/Brushes.xaml", UriKind.Absolute)
            ' A new ResourceDictionary is loaded on every call that reaches this point; nothing
            ' here keeps it between calls.
            Dim rd = New ResourceDictionary With {.Source = brushesUri}
            If rd.Contains(key) Then
                Dim dictionaryBrush = TryCast(rd(key), Brush)
                If dictionaryBrush IsNot Nothing Then Return dictionaryBrush
            End If
        Catch
            ' Fehler ignorieren
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Fallback / letzte Chance, um einen Brush zu bekommen. Kann vom Consumer über das Event gesetzt werden.
    ''' </summary>
    Private Shared Sub RaiseBrushBackgroundMissing(dlg As CustomMessageBox)
        ' Guard so that the event is never raised with a dialog that handlers could not use.
        If dlg Is Nothing Then Return

        ' Fresh args per raise with Brush set to Nothing, so only a handler of this call can
        ' supply the background.
        Dim args As New BrushBackgroundMissingEventArgs(dlg)
        Try
            ' The event is Shared, so the sender is Nothing and handlers reach the dialog through
            ' args.Dialog; a handler that throws ends in the outer Catch, which also skips the
            ' theme fallback below.
            RaiseEvent BrushBackgroundMissing(Nothing, args)
            ' A handler-supplied brush wins and the theme step is skipped; in that case the
            ' foreground is left as it was.
            If args.Brush IsNot Nothing Then
                dlg.BackBrush = args.Brush
                Return
            End If

            ' Standard: Avalon-Theme-Wert aus den Ressourcen auswerten
            Dim enumTheme As ENUM_AVALONTHEME = ENUM_AVALONTHEME.UNDEFINED

            ' Initialisiere Structure-Variable (sonst: "Definite assignment")
            Dim parsed As ENUM_AVALONTHEME = Nothing

            If Application.Current IsNot Nothing Then
                ' The resource may be of any type; only its ToString text is used, so a string
                ' "metro" and an enum value named METRO from another assembly both match.
                Dim avalonThemeValue = Application.Current.TryFindResource("AppAvalonTheme")

                If avalonThemeValue Is Nothing Then
                    Trace.WriteLine("AppAvalonTheme not found (Nothing)")
                Else
                    Trace.WriteLine("AppAvalonTheme found: Type=" & avalonThemeValue.GetType().FullName & " Value=" & avalonThemeValue.ToString())

                    Dim parsedSuccess As Boolean = False
                    Try
                        ' Case-insensitive parse by member name; Enum.TryParse also accepts
                        ' numeric text, so a resource value "2" becomes VS2010 because the members
                        ' are numbered in declaration order from UNDEFINED = 0.
                        parsedSuccess = [Enum].TryParse(avalonThemeValue.ToString(), True, parsed)
                    Catch ex As Exception
                        Trace.WriteLine("Enum parse failed: " & ex.Message)
                        parsedSuccess = False
                    End Try

                    If parsedSuccess Then
                        enumTheme = parsed
                        Trace.WriteLine("Parsed enum: " & enumTheme.ToString())
                    Else
                        ' Resource-Wert passt nicht zur lokalen Enum
                        Trace.WriteLine("Konnte AppAvalonTheme nicht in lokalen ENUM_AVALONTHEME parsen. Resource Assembly: " & avalonThemeValue.GetType().AssemblyQualifiedName)
                    End If
                End If
            End If

            ' EXPRESSION_DARK and EXPRESSION_LIGHT have no case here, so like UNDEFINED they keep
            ' the colours defined in the XAML.
            Select Case enumTheme
                Case ENUM_AVALONTHEME.AERO
                    ' The fixed hex colour is converted to a Color and wrapped in a new brush on
                    ' each call; the foreground is forced to black as well, which replaces any
                    ' foreground that Show assigned earlier.
                    dlg.BackBrush = New SolidColorBrush(CType(ColorConverter.ConvertFromString("#D2E6FA"), Color))
                    dlg.ForeBrush = Brushes.Black

                Case ENUM_AVALONTHEME.VS2010
                    dlg.BackBrush = New SolidColorBrush(CType(ColorConverter.ConvertFromString("#FFE8A6"), Color))
                    dlg.ForeBrush = Brushes.Black

                Case ENUM_AVALONTHEME.METRO
                    dlg.BackBrush = Brushes.White
                    dlg.ForeBrush = Brushes.Black

                Case ENUM_AVALONTHEME.LIGHTGOLDENRODYELLOW
                    dlg.BackBrush = Brushes.LightGoldenrodYellow
                    dlg.ForeBrush = Brushes.Black

                Case ENUM_AVALONTHEME.UNDEFINED
                    ' Keine Farben zuweisen.
            End Select
        Catch
            ' Ignorieren
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Reads and writes the XAML text element directly; no separate backing field exists, so the
    ''' value is whatever the element currently shows.
    ''' </summary>
    Public Property Message As String
        Get
            Return PART_Message.Text
        End Get
        Set(value As String)
            PART_Message.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Alias for the window's Foreground, which child elements inherit unless they set their own.
    ''' </summary>
    Public Property ForeBrush As Brush
        Get
            Return Foreground
        End Get
        Set(value As Brush)
            Foreground = Value
        End Set
    End Property

    ''' <summary>
    ''' The background lives on the window's root Border, not on the window itself; if the root
    ''' content is not a Border, the getter returns Nothing and the setter silently does nothing.
    ''' </summary>
    Public Property BackBrush As Brush
        Get
            Dim b = TryCast(Content, Border)

            If b IsNot Nothing Then
                Return b.Background
            Else
                Return Nothing
            End If
        End Get
        Set(value As Brush)
            Dim b = TryCast(Content, Border)

            If b IsNot Nothing Then
                b.Background = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Show stores the caller's scale here after replacing zero or negative values with 1; the
    ''' setter itself accepts any value.
    ''' </summary>
    Private _Scale As Double = 1.0
    Public Property Scale As Double
        Get
            Return _Scale
        End Get
        Set(value As Double)
            _Scale = value
        End Set
    End Property

    Public Sub OnWindowKeyDown(sender As Object, e As KeyEventArgs)
        ' Escape counts as Cancel only while the Cancel button is visible, that is for OKCancel
        ' and YesNoCancel; for OK or YesNo this handler leaves the key alone.
        If (e.Key = Key.Escape) AndAlso (PART_Cancel IsNot Nothing) AndAlso (PART_Cancel.IsVisible) Then
            _result = MessageBoxResult.Cancel
            ' Marking the key handled stops further routing before the window closes; Close then
            ' ends ShowDialog with _result already set.
            e.Handled = True
            Close() ' Abbrechen simulieren
        End If
    End Sub

    ' Drag
    Private Sub OnDrag(sender As Object, e As MouseButtonEventArgs)
        ' Left-button drag handler: it walks up the visual tree from the clicked element and
        ' returns if any ancestor is a Button, so a press on a button is not turned into a window
        ' drag.
        If (e.ChangedButton = MouseButton.Left) Then
            Dim d As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
            While d IsNot Nothing
                If TypeOf d Is Button Then
                    Return
                End If
                d = VisualTreeHelper.GetParent(d)
            End While
            Try
                ' DragMove throws InvalidOperationException when the left button is no longer
                ' down; the native move is the fallback for that and any other failure.
                DragMove() ' Voraussetzung: MouseLeftButtonDown der Titelleiste ist mit OnDrag verbunden.
            Catch
                StartSystemDrag()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same drag logic for any left press on the window; the base call runs first so the normal
    ''' routing of the event is kept.
    ''' </summary>
    Protected Overrides Sub OnMouseLeftButtonDown(e As MouseButtonEventArgs)
        MyBase.OnMouseLeftButtonDown(e)

        ' Only a press starts a drag; the ancestor walk again lets clicks on buttons through.
        If e.ButtonState = MouseButtonState.Pressed Then
            Dim d As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
            While d IsNot Nothing
                If TypeOf d Is Button Then
                    Return
                End If
                d = VisualTreeHelper.GetParent(d)
            End While

            Try
                DragMove()
            Catch
                StartSystemDrag()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Zeigt die Custom MessageBox (ohne expliziten Owner; Fallback auf Application.Current.MainWindow).
    '''
    '''*** Wichtiger Hinweis zur Verwendung von MessageBoxImage vs. icon.
    ''' 
    ''' * **icon (Vorrang):**
    ''' Mit dem Parameter icon gebe ich explizit eine Bildquelle für das Icon an.
    ''' Dieses Bild wird in jedem Fall ohne zusätzliche Einschränkung angezeigt.
    ''' * **MessageBoxImage (Fallback):**
    ''' Wird icon nicht angegeben (also Nothing) und wird ein Wert für
    ''' messageBoxImage übergeben, so wird anhand des Wertes ein passendes Icon aus den Assets
    ''' automatisch geladen.
    ''' 
    ''' Hinweis:
    ''' Die Implementierung achtet darauf, dass:
    ''' - Bei gesetztem icon dieses immer verwendet wird.
    ''' - messageBoxImage nur dann zum Tragen kommt, wenn icon nicht gesetzt ist.
    ''' </summary>
    Public Shared Function Show(messageBoxText As String, caption As String, buttons As MessageBoxButton, Optional iconMessage As ImageSource = Nothing, Optional brushForeground As Brush = Nothing, Optional brushBackground As Brush = Nothing, Optional textOK As String = Nothing, Optional textCancel As String = Nothing, Optional textYes As String = Nothing, Optional textNo As String = Nothing, Optional iconWindow As ImageSource = Nothing, Optional messageBoxImage As MessageBoxImage? = Nothing, Optional [scale] As Double = 1.0) As MessageBoxResult
        ' The typed Nothing makes overload resolution pick the owner-taking Show instead of this
        ' string-first one; that overload then falls back to the application's main window as
        ' owner.
        Return Show(CType(Nothing, Window), messageBoxText, caption, buttons, iconMessage, brushForeground, brushBackground, textOK, textCancel, textYes, textNo, iconWindow, messageBoxImage, [scale])
    End Function

    Public Shared Function Show(messageBoxText As String, caption As String, buttons As MessageBoxButton, messageBoxImage As MessageBoxImage) As MessageBoxResult
        ' Forwards to the ownerless overload with only a MessageBoxImage, so the icon comes from
        ' the asset cache and all colours and captions use their defaults.
        Return Show(messageBoxText, caption, buttons, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, messageBoxImage, 1.0)
    End Function

    Public Shared Function Show(owner As Window, message As String, title As String, buttons As MessageBoxButton, messageBoxImage As MessageBoxImage) As MessageBoxResult
        ' Owner variant of the MessageBoxImage-only call; every other option stays at its default
        ' and scale uses the optional default of 1.
        Return Show(owner, message, title, buttons, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, messageBoxImage)
    End Function

    Public Shared Function Show(messageBoxText As String, caption As String, buttons As MessageBoxButton, messageBoxImage As MessageBoxImage, Optional brushBackground As Brush = Nothing) As MessageBoxResult
        ' Like the MessageBoxImage-only call but with an explicit background, which skips the
        ' BrushBackgroundMissing event.
        Return Show(messageBoxText, caption, buttons, Nothing, Nothing, brushBackground, Nothing, Nothing, Nothing, Nothing, Nothing, messageBoxImage, 1.0)
    End Function

    Public Shared Function Show(owner As Window, message As String, title As String, buttons As MessageBoxButton, messageBoxImage As MessageBoxImage, Optional brushBackground As Brush = Nothing) As MessageBoxResult
        ' Owner variant with explicit background; the brush goes into the back parameter, seventh
        ' by position.
        Return Show(owner, message, title, buttons, Nothing, Nothing, brushBackground, Nothing, Nothing, Nothing, Nothing, Nothing, messageBoxImage)
    End Function

    Public Shared Function Show _
        (
            owner As Window,
            message As String,
            title As String,
            buttons As MessageBoxButton,
            Optional icon As ImageSource = Nothing,
            Optional fore As Brush = Nothing,
            Optional back As Brush = Nothing,
            Optional textOK As String = Nothing,
            Optional textCancel As String = Nothing,
            Optional textYes As String = Nothing,
            Optional textNo As String = Nothing,
            Optional windowIcon As ImageSource = Nothing,
            Optional messageBoxImage As MessageBoxImage? = Nothing,
            Optional scale As Double = 1
        ) As MessageBoxResult

        ' The constructor runs InitializeComponent, so the PART_ elements used below already exist
        ' before the window is shown.
        Dim wnd = New CustomMessageBox
        ' Non-positive scales are replaced: 0 or -2 give 1, while 1.5 is kept as passed.
        If scale <= 0R Then
            wnd.Scale = 1
        Else
            wnd.Scale = scale
        End If

        ' Fallback auf Application.MainWindow, wenn kein geladener Owner übergeben wurde
        Dim effectiveOwner = owner
        ' The main window replaces the owner only when it is loaded itself; if neither window is
        ' loaded, the unloaded owner stays and the check further down treats the dialog as
        ' standalone.
        If (effectiveOwner Is Nothing OrElse Not effectiveOwner.IsLoaded) AndAlso Application.Current IsNot Nothing AndAlso Application.Current.MainWindow IsNot Nothing AndAlso Application.Current.MainWindow.IsLoaded Then
            effectiveOwner = Application.Current.MainWindow
        End If

        ' Title and message are set before the brush event, so a BrushBackgroundMissing handler
        ' can already read them through args.Dialog.
        wnd.Title = title
        wnd.Message = message

        ' Without a foreground the XAML value stays, unless the theme fallback below sets one.
        If fore IsNot Nothing Then
            wnd.ForeBrush = fore
        End If

        If back IsNot Nothing Then
            wnd.BackBrush = back
        Else
            ' No background given: first the event, then the theme resource. Because this runs
            ' after the foreground step, a recognised theme replaces a caller-supplied foreground
            ' with black.
            RaiseBrushBackgroundMissing(wnd)
        End If

        If windowIcon IsNot Nothing Then
            wnd.Icon = windowIcon
        End If

        Dim chosenImage As ImageSource = Nothing

        ' An explicit image always wins; MessageBoxImage is looked at only when no image was
        ' passed.
        If icon IsNot Nothing Then
            ' Explizit gesetztes Icon übernimmt
            chosenImage = icon
        ElseIf messageBoxImage.HasValue Then
            ' Fallback auf MessageBoxImage
            Select Case messageBoxImage.Value
                ' MessageBoxImage has aliases with the same values, so Hand and Stop take the
                ' Error branch, Exclamation takes Warning and Asterisk takes Information.
                Case System.Windows.MessageBoxImage.None
                    chosenImage = Nothing ' kein Icon anzeigen
                Case System.Windows.MessageBoxImage.Error
                    ' The icon properties search the asset cache by file-name hints on every call;
                    ' if no asset matches they return Nothing and the icon is collapsed below.
                    chosenImage = IconError
                Case System.Windows.MessageBoxImage.Warning
                    chosenImage = IconWarning
                Case System.Windows.MessageBoxImage.Question
                    chosenImage = IconQuestion
                Case System.Windows.MessageBoxImage.Information
                    chosenImage = IconInfo
                Case Else
                    chosenImage = Nothing
            End Select
        Else
            chosenImage = Nothing
        End If

        ' Collapsed rather than hidden, so a missing icon takes no layout space.
        If chosenImage IsNot Nothing Then
            ' Icon vorhanden (entweder explizit gesetzt oder per MessageBoxImage ermittelt)
            wnd.PART_Icon.Source = chosenImage
            wnd.PART_Icon.Visibility = Visibility.Visible
        Else
            ' Kein Icon anzeigen.
            wnd.PART_Icon.Visibility = Visibility.Collapsed
        End If

        ' Lokalisierte Standardtexte, falls keine eigenen Texte übergeben wurden
        Dim localizedOK     As String = If(String.IsNullOrEmpty(textOK), GetLocalizedButtonText("OK"), textOK)
        ' An empty string counts like Nothing, so passing "" still yields the localized default
        ' caption.
        Dim localizedCancel As String = If(String.IsNullOrEmpty(textCancel), GetLocalizedButtonText("Cancel"), textCancel)
        Dim localizedYes    As String = If(String.IsNullOrEmpty(textYes), GetLocalizedButtonText("Yes"), textYes)
        Dim localizedNo     As String = If(String.IsNullOrEmpty(textNo), GetLocalizedButtonText("No"), textNo)
        ' Standardtexte setzen
        wnd.PART_OK.Content     = localizedOK
        ' All four captions are set whatever the button set, so only visibility below decides what
        ' the user sees.
        wnd.PART_Cancel.Content = localizedCancel
        wnd.PART_Yes.Content    = localizedYes
        wnd.PART_No.Content     = localizedNo

        ' Default alle Buttons verstecken
        wnd.PART_OK.Visibility = Visibility.Collapsed
        ' Hide everything first; a MessageBoxButton value not listed in the Select leaves every
        ' button hidden.
        wnd.PART_Cancel.Visibility = Visibility.Collapsed
        wnd.PART_Yes.Visibility = Visibility.Collapsed
        wnd.PART_No.Visibility = Visibility.Collapsed

        ' Sichtbarkeit abhängig von buttons setzen und IsDefault zuweisen
        Select Case buttons
            Case MessageBoxButton.OK
                wnd.PART_OK.Visibility = Visibility.Visible
                ' IsDefault lets Enter click this button; no button gets IsCancel, so Escape is
                ' handled only by OnWindowKeyDown.
                wnd.PART_OK.IsDefault = True

            Case MessageBoxButton.OKCancel
                wnd.PART_OK.Visibility = Visibility.Visible
                wnd.PART_Cancel.Visibility = Visibility.Visible
                wnd.PART_OK.IsDefault = True

            Case MessageBoxButton.YesNo
                wnd.PART_Yes.Visibility = Visibility.Visible
                wnd.PART_No.Visibility = Visibility.Visible
                wnd.PART_Yes.IsDefault = True

            Case MessageBoxButton.YesNoCancel
                wnd.PART_Yes.Visibility = Visibility.Visible
                wnd.PART_No.Visibility = Visibility.Visible
                wnd.PART_Cancel.Visibility = Visibility.Visible
                wnd.PART_Yes.IsDefault = True
        End Select

        ' The minimum size is the starting point; measuring the root content with unlimited space
        ' gives its natural size before the window is shown, and the result is used only for the
        ' owner-fit test, not to size the window.
        Dim targetWidth = wnd.MinWidth
        Dim targetHeight = wnd.MinHeight

        Dim content = TryCast(wnd.Content, FrameworkElement)
        If content IsNot Nothing Then
            ' Ergebnis für gewünschte Größe abfragen
            content.Measure(New Size(Double.PositiveInfinity, Double.PositiveInfinity))

            ' A zero desired size keeps the minimum, so content that measured nothing still gets a
            ' usable size for the comparison.
            If content.DesiredSize.Width > 0 Then targetWidth = content.DesiredSize.Width
            If content.DesiredSize.Height > 0 Then targetHeight = content.DesiredSize.Height
        End If

        ' Eigenständig anzeigen, solange kein geladener Owner vorhanden ist oder die MessageBox größer als der Owner ist
        Dim showStandalone As Boolean = True
        If effectiveOwner IsNot Nothing AndAlso effectiveOwner.IsLoaded Then
            ' The owner is used only when the dialog is no wider and no taller than the owner.
            ' Example: a 400x120 dialog over an 800x600 owner gives False, so it is centred on
            ' the owner and kept out of the taskbar.
            showStandalone = targetWidth > effectiveOwner.ActualWidth OrElse targetHeight > effectiveOwner.ActualHeight
        End If

        ' - Sonst: Fenster an den Owner binden und darauf zentrieren.
        If Not showStandalone AndAlso effectiveOwner IsNot Nothing Then
            ' The owner has to be set before ShowDialog; an owned window stays above its owner.
            wnd.Owner = effectiveOwner
            wnd.WindowStartupLocation = WindowStartupLocation.CenterOwner
            wnd.ShowInTaskbar = False
        Else
            ' A standalone dialog is centred on the screen and shown in the taskbar, so it can
            ' still be found when other windows cover it.
            wnd.WindowStartupLocation = WindowStartupLocation.CenterScreen
            wnd.ShowInTaskbar = True
        End If

        ' setze Result abhängig vom geklickten Button
        AddHandler wnd.PART_OK.Click, Sub()
                                          ' Each handler captures wnd, stores its result and
                                          ' closes; closing ends ShowDialog, and the result is
                                          ' read from the field instead of DialogResult.
                                          wnd._result = MessageBoxResult.OK
                                          wnd.Close()
                                      End Sub
        AddHandler wnd.PART_Cancel.Click, Sub()
                                              wnd._result = MessageBoxResult.Cancel
                                              wnd.Close()
                                          End Sub
        AddHandler wnd.PART_Yes.Click, Sub()
                                           wnd._result = MessageBoxResult.Yes
                                           wnd.Close()
                                       End Sub
        AddHandler wnd.PART_No.Click, Sub()
                                          wnd._result = MessageBoxResult.No
                                          wnd.Close()
                                      End Sub

        ' Blocks until the window is closed; the Nullable(Of Boolean) it returns is not used.
        Call wnd.ShowDialog()
        ' The private field is still readable after Close, so the stored button, or None, is
        ' returned.
        Return wnd._result
    End Function

    ''' <summary>
    ''' Picks a caption by the two-letter language of the current UI culture, for example "de-CH"
    ''' gives "de" and "Cancel" gives "Abbrechen". A language without a case, such as "sv", or a key
    ''' missing from its block falls through to the English set at the end.
    ''' </summary>
    Private Shared Function GetLocalizedButtonText(key As String) As String
        Dim lang = Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName.ToLowerInvariant()
        Select Case lang
            Case "de"
                Select Case key
                    Case "OK"
                        Return "OK"
                    Case "Cancel"
                        Return "Abbrechen"
                    Case "Yes"
                        Return "Ja"
                    Case "No"
                        Return "Nein"
                End Select
            Case "es"
                Select Case key
                    Case "OK"
                        Return "Aceptar"
                    Case "Cancel"
                        Return "Cancelar"
                    Case "Yes"
                        Return "Sí"
                    Case "No"
                        Return "No"
                End Select
            Case "fr"
                Select Case key
                    Case "OK"
                        Return "OK"
                    Case "Cancel"
                        Return "Annuler"
                    Case "Yes"
                        Return "Oui"
                    Case "No"
                        Return "Non"
                End Select
            Case "it"
                Select Case key
                    Case "OK"
                        Return "OK"
                    Case "Cancel"
                        Return "Annulla"
                    Case "Yes"
                        Return "Sì"
                    Case "No"
                        Return "No"
                End Select
            Case "pt"
                Select Case key
                    Case "OK"
                        Return "OK"
                    Case "Cancel"
                        Return "Cancelar"
                    Case "Yes"
                        Return "Sim"
                    Case "No"
                        Return "Não"
                End Select
            Case "nl"
                Select Case key
                    Case "OK"
                        Return "OK"
                    Case "Cancel"
                        Return "Annuleren"
                    Case "Yes"
                        Return "Ja"
                    Case "No"
                        Return "Nee"
                End Select
            Case "ru"
                Select Case key
                    Case "OK"
                        Return "ОК"
                    Case "Cancel"
                        Return "Отмена"
                    Case "Yes"
                        Return "Да"
                    Case "No"
                        Return "Нет"
                End Select
            ' Only culture names starting with "zh-TW" get the Traditional set; every other
            ' Chinese culture, such as "zh-HK", gets the Simplified set.
            Case "zh"
                ' differenziere Traditional vs Simplified
                If Globalization.CultureInfo.CurrentUICulture.Name.StartsWith("zh-TW") Then
                    Select Case key
                        Case "OK"
                            Return "確定"
                        Case "Cancel"
                            Return "取消"
                        Case "Yes"
                            Return "是"
                        Case "No"
                            Return "否"
                    End Select
                Else
                    Select Case key
                        Case "OK"
                            Return "确定"
                        Case "Cancel"
                            Return "取消"
                        Case "Yes"
                            Return "是"
                        Case "No"
                            Return "否"
                    End Select
                End If
            Case "ja"
                Select Case key
                    Case "OK"
                        Return "OK" ' oder "確定"
                    Case "Cancel"
                        Return "キャンセル"
                    Case "Yes"
                        Return "はい"
                    Case "No"
                        Return "いいえ"
                End Select
            Case "cs"
                Select Case key
                    Case "OK"
                        Return "OK"
                    Case "Cancel"
                        Return "Zrušit"
                    Case "Yes"
                        Return "Ano"
                    Case "No"
                        Return "Ne"
                End Select
        End Select
        ' Fallback – englische Standardtexte
        Select Case key
            Case "OK"
                Return "OK"
            Case "Cancel"
                Return "Cancel"
            Case "Yes"
                Return "Yes"
            Case "No"
                Return "No"
        End Select
        ' A key outside the four known ones is returned unchanged as its own caption.
        Return key
    End Function

    ''' <summary>
    ''' The window-style changes need the native handle, which exists only once SourceInitialized
    ''' fires, so the work is deferred to that event.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        AddHandler SourceInitialized, AddressOf OnWindowSourceInitialized
    End Sub

    ' --- Window-Styles anpassen (Minimieren/Maximieren deaktivieren) ---
    Private Const GWL_STYLE As Integer = -16
    Private Const WS_SYSMENU As Integer = &H80000
    Private Const WS_MINIMIZEBOX As Integer = &H20000
    Private Const WS_MAXIMIZEBOX As Integer = &H10000
    Private Const SWP_NOSIZE As UInteger = &H1
    Private Const SWP_NOMOVE As UInteger = &H2
    Private Const SWP_NOZORDER As UInteger = &H4
    Private Const SWP_FRAMECHANGED As UInteger = &H20
    Private Const MF_BYPOSITION As UInteger = &H400
    ''' <summary>
    ''' WM_SYSCOMMAND and SC_KEYMENU are shared by the message hook, which blocks the keyboard menu,
    ''' and by StartSystemDrag, which sends a move command.
    ''' </summary>
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const SC_KEYMENU As Integer = &HF100

    Private Sub OnWindowSourceInitialized(sender As Object, e As EventArgs)
        ' SourceInitialized runs after the native window is created and before it is shown, so the
        ' style change is in place before the first paint.
        Dim hWnd As IntPtr = (New WindowInteropHelper(Me)).Handle ' Nativer Handle des Fensters
        Dim currentStyle As IntPtr = GetWindowLongPtr(hWnd, GWL_STYLE) ' aktuellen Style abrufen und Minimize/Maximize-Buttons entfernen
        ' The style is widened to Long so the same code handles 32- and 64-bit handles.
        Dim newStyle = currentStyle.ToInt64()
        ' Not on the Integer constant yields a negative Integer that widens with all high bits
        ' set, so the mask clears only this bit; for example a style of &H30000 loses both box
        ' bits and becomes 0, with other bits untouched.
        newStyle = newStyle And (Not WS_MINIMIZEBOX)
        newStyle = newStyle And (Not WS_MAXIMIZEBOX)
        SetWindowLongPtr(hWnd, GWL_STYLE, New IntPtr(newStyle))
        ' SWP_FRAMECHANGED makes the system recalculate the frame so the removed boxes disappear;
        ' the other flags keep the current size, position and z-order, which is why the
        ' coordinates can be zero.
        SetWindowPos(hWnd, IntPtr.Zero, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOZORDER Or SWP_FRAMECHANGED)

        ' WndProc-Hook registrieren
        Dim source As HwndSource = HwndSource.FromHwnd(hWnd)
        If source IsNot Nothing Then
            source.AddHook(AddressOf WndProc)
        End If
    End Sub

    ' WndProc hook to intercept WM_SYSCOMMAND & WM_NCHITTEST
    Private Const WM_NCHITTEST As Integer = &H84
    Private Const HTCAPTION As Integer = &H2
    Private Const SC_MOVE As Integer = &HF010

    ''' <summary>
    ''' Hook called for every message of this window; setting handled to True stops WPF and the
    ''' default procedure from processing that message.
    ''' </summary>
    Private Function WndProc(hwnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr, ByRef handled As Boolean) As IntPtr
        ' Disable window-menu (Alt+Space) behavior via WM_SYSCOMMAND/SC_KEYMENU
        If msg = WM_SYSCOMMAND Then
            ' The low four bits of a system command carry extra information, so they are masked
            ' off before comparing with SC_KEYMENU.
            Dim command = wParam.ToInt32() And &HFFF0
            If command = SC_KEYMENU Then
                ' Swallowing the keyboard-menu command keeps Alt+Space from opening the window
                ' menu.
                handled = True
                Return IntPtr.Zero
            End If
        End If

        ' Return HTCAPTION for WM_NCHITTEST when the cursor is over the dialog's top bar,
        ' so that the OS treats this area as title bar and allows dragging the window.
        If msg = WM_NCHITTEST Then
            ' Before the XAML top bar exists, normal hit testing applies because handled stays
            ' False.
            If TopBar Is Nothing Then
                Return IntPtr.Zero
            End If

            Dim screenPt As New NativePoint
            ' GetCursorPos gives screen pixels; PointFromScreen converts them into this window's
            ' device-independent coordinates so they can be compared with element bounds.
            If GetCursorPos(screenPt) Then
                ' Convert screen coordinates to window coordinates
                Dim windowPt = PointFromScreen(New Point(screenPt.X, screenPt.Y))

                ' The top bar's origin is translated into window coordinates, so the rectangle and
                ' the cursor point share one coordinate space.
                Dim topLeft = TopBar.TranslatePoint(New Point(0, 0), Me)
                Dim rect = New Rect(topLeft, New Size(TopBar.ActualWidth, TopBar.ActualHeight))

                ' Reporting HTCAPTION makes the system treat the bar as a title bar and move the
                ' window itself when it is dragged.
                If rect.Contains(windowPt) Then
                    handled = True
                    Return New IntPtr(HTCAPTION)
                End If
            End If
        End If

        ' Every other message passes on unhandled.
        Return IntPtr.Zero
    End Function

#Region "Custom Icons as asset"

    ' Mapping: Dateiname -> ImageSource
    Private Shared ReadOnly _assetCache As New Dictionary(Of String, ImageSource)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' The order matters: Asset tries the extensions in this order for a bare name, so "warn.png"
    ''' is found before "warn.ico".
    ''' </summary>
    Private Shared ReadOnly _validExtensions() As String = {".png", ".jpg", ".jpeg", ".bmp", ".gif", ".ico"}

    ' statischer Konstruktor: Assets-Ordner einmalig laden
    Shared Sub New()
        ' Runs once before the first shared or instance use of the class; an exception stops the
        ' scan and leaves the cache holding only the files loaded so far.
        Try
            Dim assetsDir = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Assets")
            If IO.Directory.Exists(assetsDir) Then
                ' Only the top level of the Assets folder is scanned; subfolders are not read.
                For Each file In IO.Directory.EnumerateFiles(assetsDir)
                    Dim ext = IO.Path.GetExtension(file)
                    If IsValidExtension(ext) Then
                        ' The key is the file name with its extension; the case-insensitive
                        ' comparer makes "Error.ICO" and "error.ico" the same entry, and the last
                        ' one loaded wins.
                        Dim name = IO.Path.GetFileName(file)
                        Dim img = TryLoadFromFile(file)
                        If img IsNot Nothing Then
                            ' Frozen images are immutable and usable from any thread, which the
                            ' shared cache needs.
                            img.Freeze()
                            SyncLock _assetCache
                                _assetCache(name) = img
                            End SyncLock
                        End If
                    End If
                Next
            End If

        Catch
            ' Ignorieren
        End Try
    End Sub

    ''' <summary>
    ''' Prüfe ob extension ein akzeptiertes Asset-Format ist.
    ''' </summary>
    Private Shared Function IsValidExtension(ext As String) As Boolean
        ' Case-insensitive comparison, so ".PNG" is accepted like ".png".
        For Each e In _validExtensions
            If String.Equals(e, ext, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

#End Region

#Region "Assets (öffentlich zugänglich)"

    ''' <summary>
    ''' Liefert eine schreibgeschützte Sicht auf alle geladenen Assets.
    ''' Key = Dateiname (Original, inkl. Extension).
    ''' Value = ImageSource (gefreezed).
    ''' </summary>
    Public Shared ReadOnly Property Assets As IReadOnlyDictionary(Of String, ImageSource)
        Get
            ' A copy is taken under the lock; callers get a snapshot that cannot change the cache
            ' and does not show entries added later.
            SyncLock _assetCache
                Return New ReadOnlyDictionary(Of String, ImageSource)(New Dictionary(Of String, ImageSource)(_assetCache, _assetCache.Comparer))
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Holt ein Asset per Dateiname (z. B. "download24.png", "error.ico").
    ''' Wenn keine Extension angegeben wird, werden bekannte Endungen ausprobiert.
    ''' </summary>
    Public Shared ReadOnly Property Asset(name As String) As ImageSource
        Get
            ' Null, empty or blank names return Nothing without touching the cache.
            If String.IsNullOrWhiteSpace(name) Then Return Nothing

            Dim key = name
            ' Wenn nur Basename übergeben wurde, versuchen wir zuerst mit Extensions
            If IO.Path.GetExtension(key) = String.Empty Then
                For Each ext In _validExtensions
                    Dim src = GetOrLoad(key & ext)
                    If src IsNot Nothing Then Return src
                Next
            End If

            Return GetOrLoad(key)
        End Get
    End Property

    ''' <summary>
    ''' Lookup order: cache, then the Assets folder on disk, then a pack resource. Only successes
    ''' are cached, so a name that is never found hits the disk and pack lookups again on every
    ''' call.
    ''' </summary>
    Private Shared Function GetOrLoad(fileName As String) As ImageSource
        ' schnell: aus Cache
        SyncLock _assetCache
            Dim img As ImageSource = Nothing
            ' The lock covers only the cache read; the slower loading below runs outside it.
            If _assetCache.TryGetValue(fileName, img) Then Return img
        End SyncLock

        ' Versuch: Dateisystem
        Dim path = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Assets", fileName)
        Dim result As ImageSource = Nothing
        If IO.File.Exists(path) Then
            result = TryLoadFromFile(path)
        End If

        If result Is Nothing Then
            ' Versuch: pack (eingebettet)
            result = TryLoadFromPack("Assets/" & fileName)
        End If

        If result IsNot Nothing Then
            ' Frozen before caching, like the images loaded at startup.
            result.Freeze()
            SyncLock _assetCache
                _assetCache(fileName) = result
            End SyncLock
        End If

        Return result
    End Function

#End Region

#Region "Convenience: Halb-automatische Standard-Icons (sicher mit IsNot Nothing)"

    Public Shared ReadOnly Property IconInfo As ImageSource
        Get
            ' Hints run from most to least specific. The single-letter name "i" is looked up
            ' only as an exact asset name, such as "i.png".
            Return If(FirstMatch({"info", "information"}), Asset("i"))
        End Get
    End Property

    ''' <summary>
    ''' Hints are matched as substrings, so "warning.png" is already found by "warn".
    ''' </summary>
    Public Shared ReadOnly Property IconWarning As ImageSource
        Get
            Return FirstMatch({"warn", "warning", "attention"})
        End Get
    End Property

    Public Shared ReadOnly Property IconError As ImageSource
        Get
            ' "err" only adds matches not already caught by "error", such as "err.ico", but
            ' substring matching also means a file like "terror.png" counts as an error icon.
            Return FirstMatch({"error", "err", "stop", "critical"})
        End Get
    End Property

    Public Shared ReadOnly Property IconQuestion As ImageSource
        Get
            ' The hints are tried in order; "?" matches only an asset whose name contains that
            ' character.
            Return FirstMatch({"question", "help", "?"})
        End Get
    End Property

    ''' <summary>
    ''' Alias, so help and question use the same image.
    ''' </summary>
    Public Shared ReadOnly Property IconHelp As ImageSource
        Get
            Return IconQuestion
        End Get
    End Property

    ''' <summary>
    ''' For each hint in order, first a case-insensitive substring search over the cached names,
    ''' then an exact lookup through Asset. Within one hint the first hit in dictionary enumeration
    ''' order wins, so with both "info.png" and "info.ico" cached either may be returned.
    ''' </summary>
    Private Shared Function FirstMatch(hints As IEnumerable(Of String)) As ImageSource
        For Each h In hints
            Dim nameLower = h.ToLowerInvariant()

            ' Vorhandene Assets durchsuchen (Key z.B. "error.ico")
            SyncLock _assetCache
                For Each kv In _assetCache
                    ' enthält (z.B. "error.ico" enthält "error")
                    If kv.Key.ToLowerInvariant().Contains(nameLower) Then
                        Return kv.Value
                    End If
                Next
            End SyncLock

            ' Falls nicht im Cache, versuche Lookup (nutzt dieselbe Namenssuche wie Asset-Property)
            Dim src = Asset(h)
            If src IsNot Nothing Then Return src
        Next
        Return Nothing
    End Function

#End Region

#Region "Helfer: Laden aus Datei / Pack"

    ''' <summary>
    ''' Loads one image file fully into memory; any failure returns Nothing, so one bad file just
    ''' ends up without an entry.
    ''' </summary>
    Private Shared Function TryLoadFromFile(path As String) As ImageSource
        Try
            Dim ext = IO.Path.GetExtension(path)
            If StringComparer.OrdinalIgnoreCase.Equals(ext, ".ico") Then
                ' ICO über IconBitmapDecoder
                Using fs = IO.File.OpenRead(path)
                    ' OnLoad decodes during construction, so the stream can be disposed by Using;
                    ' only the first frame of the icon file is used.
                    Dim dec = New IconBitmapDecoder(fs, BitmapCreateOptions.PreservePixelFormat, BitmapCacheOption.OnLoad)
                    If dec.Frames.Count > 0 Then
                        Return dec.Frames(0)
                    Else
                        Return Nothing
                    End If
                End Using
            Else
                ' OnLoad makes EndInit read all pixels while the stream is still open; without it
                ' the image would try to read from the disposed stream later.
                Dim bi = New BitmapImage()
                Using fs = IO.File.OpenRead(path)
                    bi.BeginInit()
                    bi.CacheOption = BitmapCacheOption.OnLoad
                    bi.StreamSource = fs
                    bi.EndInit()
                End Using
                Return bi
            End If
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tries up to three pack forms for a path such as "Assets/error.png": application-relative,
    ''' then prefixed with this library's assembly name, then with the entry assembly's name,
    ''' returning the first that loads.
    ''' </summary>
    Private Shared Function TryLoadFromPack(relativePath As String) As ImageSource
        Dim asmName = GetType(CustomMessageBox).Assembly.GetName().Name

        ' Try a few candidate pack URI formats
        Dim candidateUri As String
        Dim img As ImageSource = Nothing

        ' 1) application-relative
        candidateUri = $"pack://application:,,,/{relativePath}"
        img = TryCreatePackImage(candidateUri)
        If img IsNot Nothing Then Return img

        ' 2) current assembly component-qualified (preferred for libraries)
        candidateUri = $"pack://application:,,,/{asmName};component/{relativePath}"
        img = TryCreatePackImage(candidateUri)
        If img IsNot Nothing Then Return img

        ' 3) as last resort, try entry assembly name as well
        Try
            ' GetEntryAssembly can be Nothing in some hosts, so this last candidate is skipped
            ' then; any exception here is swallowed and Nothing returned.
            Dim entryAsm = System.Reflection.Assembly.GetEntryAssembly()
            If entryAsm IsNot Nothing Then
                Dim entryName = entryAsm.GetName().Name
                candidateUri = $"pack://application:,,,/{entryName};component/{relativePath}"
                img = TryCreatePackImage(candidateUri)
                If img IsNot Nothing Then Return img
            End If
        Catch
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Versucht, ein ImageSource aus einem absolut gegebenen Uri-String zu erzeugen.
    ''' Gibt bei Fehler Nothing zurück.
    ''' </summary>
    Public Shared Function TryCreatePackImage(uriString As String) As ImageSource
        ' The extension is taken from AbsolutePath, so a query string on the URI does not affect
        ' the choice of decoder.
        Try
            Dim u = New Uri(uriString, UriKind.Absolute)
            Dim ext = System.IO.Path.GetExtension(u.AbsolutePath)
            If StringComparer.OrdinalIgnoreCase.Equals(ext, ".ico") Then
                ' The icon decoder loads immediately with OnLoad; an icon without frames falls
                ' through to Return Nothing.
                Dim dec As New IconBitmapDecoder(u, BitmapCreateOptions.PreservePixelFormat, BitmapCacheOption.OnLoad)
                If dec.Frames.Count > 0 Then Return dec.Frames(0)
            Else
                Dim bi As New BitmapImage()
                bi.BeginInit()
                ' OnLoad makes EndInit read the image at once, so a missing resource fails here
                ' inside the Try instead of later, which lets TryLoadFromPack move on to the next
                ' candidate.
                bi.CacheOption = BitmapCacheOption.OnLoad
                bi.UriSource = u
                bi.EndInit()
                Return bi
            End If
        Catch
            ' Fehler ignorieren
        End Try
        Return Nothing
    End Function

#End Region

#Region "Native - Drag & Drop"

    ' Native method
    <DllImport("user32.dll", EntryPoint:="GetCursorPos")>
    Private Shared Function GetCursorPos(ByRef lpPoint As NativePoint) As <MarshalAs(UnmanagedType.Bool)> Boolean
    End Function

    ''' <summary>
    ''' Used with SendMessage by StartSystemDrag to hand the mouse to the system's move loop.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="ReleaseCapture")>
    Private Shared Function ReleaseCapture() As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Sequential layout with two 32-bit fields matches the native point structure filled by
    ''' GetCursorPos.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure NativePoint
        Public X As Integer
        Public Y As Integer
    End Structure

    Private Sub StartSystemDrag()
        Try
            If Mouse.LeftButton = MouseButtonState.Pressed Then ' Only start if left button still down
                ' WPF may hold mouse capture from the press; releasing it lets the system move
                ' loop take over the mouse.
                Dim hwnd As IntPtr = (New WindowInteropHelper(Me)).Handle
                ReleaseCapture()
                ' SC_MOVE + HTCAPTION: systemeigenes Verschieben starten
                SendMessage(hwnd, WM_SYSCOMMAND, New IntPtr(SC_MOVE Or HTCAPTION), IntPtr.Zero)
            End If
        Catch
            ' Ignore everything.
        End Try
    End Sub

#End Region

#Region "Native - Set Min & Max Buttons of Title Bar"

    <DllImport("user32.dll", EntryPoint:="GetWindowLong")>
    Private Shared Function GetWindowLong32(hWnd As IntPtr, nIndex As Integer) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="GetWindowLongPtr")>
    Private Shared Function GetWindowLongPtr64(hWnd As IntPtr, nIndex As Integer) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SetWindowLong")>
    Private Shared Function SetWindowLong32(hWnd As IntPtr, nIndex As Integer, dwNewLong As Integer) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="SetWindowLongPtr")>
    Private Shared Function SetWindowLongPtr64(hWnd As IntPtr, nIndex As Integer, dwNewLong As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SetWindowPos", SetLastError:=True)>
    Private Shared Function SetWindowPos(hWnd As IntPtr, hWndInsertAfter As IntPtr, X As Integer, Y As Integer, cx As Integer, cy As Integer, uFlags As UInteger) As Boolean
    End Function

    ' x64 & x32 compatible functions
    Private Shared Function GetWindowLongPtr(hWnd As IntPtr, nIndex As Integer) As IntPtr
        ' An 8-byte IntPtr means a 64-bit process, which uses the pointer-sized entry point;
        ' 32-bit user32 exports only the 32-bit functions, so those are called there.
        If IntPtr.Size = 8 Then
            Return GetWindowLongPtr64(hWnd, nIndex)
        Else
            Return New IntPtr(GetWindowLong32(hWnd, nIndex))
        End If
    End Function

    Private Shared Function SetWindowLongPtr(hWnd As IntPtr, nIndex As Integer, dwNewLong As IntPtr) As IntPtr
        If IntPtr.Size = 8 Then
            Return SetWindowLongPtr64(hWnd, nIndex, dwNewLong)
        Else
            ' In a 32-bit process the style fits in 32 bits, so ToInt32 does not lose data here.
            Return New IntPtr(SetWindowLong32(hWnd, nIndex, dwNewLong.ToInt32()))
        End If
    End Function

#End Region

#Region "Native - Remove Shortcut Alt + Space to open Window menü"

    <DllImport("user32.dll", EntryPoint:="GetSystemMenu")>
    Private Shared Function GetSystemMenu(hWnd As IntPtr, bRevert As Boolean) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="GetMenuItemCount")>
    Private Shared Function GetMenuItemCount(hMenu As IntPtr) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="RemoveMenu")>
    Private Shared Function RemoveMenu(hMenu As IntPtr, uPosition As UInteger, uFlags As UInteger) As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="DrawMenuBar")>
    Private Shared Function DrawMenuBar(hWnd As IntPtr) As Boolean
    End Function

#End Region

    ''' <summary>
    ''' Event args for <see cref="BrushBackgroundMissing"/>.
    ''' Consumer can set <see cref="Brush"/> to provide a Brush.
    ''' </summary>
    Public Class BrushBackgroundMissingEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Lets a handler inspect the dialog being built; title and message are already set when
        ''' the event is raised.
        ''' </summary>
        Public ReadOnly Property Dialog As CustomMessageBox
        ''' <summary>
        ''' A handler sets this to a non-Nothing brush to become the background; leaving it Nothing
        ''' lets the theme fallback run.
        ''' </summary>
        Public Property Brush As Brush

        Public Sub New(dlg As CustomMessageBox)
            Me.Dialog = dlg
            Me.Brush = Nothing
        End Sub

    End Class

#Region "Check Avalon Theme"

    ''' <summary>
    ''' Matched by name against the "AppAvalonTheme" resource; UNDEFINED comes first, so it is the
    ''' value 0 and the result when nothing parses.
    ''' </summary>
    Public Enum ENUM_AVALONTHEME
        ' Avalon Themes
        UNDEFINED
        AERO ' very light blue background
        VS2010 ' very light red / salmon background
        METRO ' predominantly white background
        EXPRESSION_DARK ' predominantly grey background
        EXPRESSION_LIGHT ' predominantly white background
        ' Eigene Werte
        LIGHTGOLDENRODYELLOW
    End Enum

#End Region

End Class
