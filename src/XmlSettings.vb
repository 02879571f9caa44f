Imports System.IO
Imports System.Xml

''' <summary>
''' The user's saved settings: one XML file in the application-data folder, one element a
''' setting. Values come back as the text that was stored, which Option Strict Off converts
''' to the Integer, Boolean or String of the caller.
''' </summary>
Public Class XmlSettings

    Private mFileName As String
    Private mDoc As New XmlDocument

    Public Sub New()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
                                            System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        mFileName = Path.Combine(folder, "Settings.xml")
        If File.Exists(mFileName) Then
            mDoc.Load(mFileName)
        Else
            mDoc.AppendChild(mDoc.CreateElement("Settings"))
        End If
    End Sub

    Public Function GetSetting(ByVal Name As String, ByVal DefaultValue As Object) As Object
        Dim node As XmlNode = mDoc.DocumentElement.Item(Name)
        If node Is Nothing Then Return DefaultValue
        Return node.InnerText
    End Function

    ' Written at once: EnterCode saves UnlockCode just before Main ends with End.
    Public Sub PutSetting(ByVal Name As String, ByVal Value As Object)
        Dim node As XmlNode = mDoc.DocumentElement.Item(Name)
        If node Is Nothing Then node = mDoc.DocumentElement.AppendChild(mDoc.CreateElement(Name))
        node.InnerText = CStr(Value)
        Directory.CreateDirectory(Path.GetDirectoryName(mFileName))
        mDoc.Save(mFileName)
    End Sub

End Class
