' Declares the ucPCDHullLicense class, which adds no members of its own here.
Imports System.Windows.Controls

Public Class ucPCDHullLicense

End Class
