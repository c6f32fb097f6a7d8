Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Public Class ClsSerializer

	''' <summary>
	''' Deserialize XML to intance
	''' </summary>
	''' <typeparam name="T"></typeparam>
	''' <param name="input"></param>
	''' <returns></returns>
	Public Function Deserialize(Of T As Class)(ByVal input As String) As T
		' The input must hold T's own root element; Nothing as input throws.
		Dim ser = New XmlSerializer(GetType(T))
		Using sr = New StringReader(input)
			Deserialize = CType(ser.Deserialize(sr), T)
		End Using
	End Function

	''' <summary>
	''' Serialize instance to XML
	''' </summary>
	''' <typeparam name="T"></typeparam>
	''' <param name="ObjectToSerialize"></param>
	''' <returns></returns>
	Public Function Serialize(Of T)(ByVal ObjectToSerialize As T) As String
		' Uses the runtime type, so a derived instance is written with its own root element;
		' Nothing throws.
		Dim xmlserializer As New XmlSerializer(ObjectToSerialize.GetType)
		Using writer As New StringWriter
			xmlserializer.Serialize(writer, ObjectToSerialize)
			Serialize = writer.ToString()
		End Using
	End Function

End Class
