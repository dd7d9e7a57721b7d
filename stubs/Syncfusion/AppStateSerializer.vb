' Stand-in for Syncfusion Windows Forms (not served by any registry): the application state
' serializer (Syncfusion.Runtime.Serialization). It keeps named values that the ribbon and docking
' stand-ins hand it, in a plain XML file: <AppState><Value Key="...">text</Value>...</AppState>.

Namespace Syncfusion.Runtime.Serialization

    Public Enum SerializeMode
        XMLFile
    End Enum

    Public Class AppStateSerializer

        Private ReadOnly m_path As String
        Private ReadOnly m_values As New Dictionary(Of String, String)

        ' Reads the file if it is there; a missing or unreadable file leaves no values.
        Public Sub New(mode As SerializeMode, location As Object)
            m_path = CStr(location)
            If Not File.Exists(m_path) Then Return
            Try
                Dim doc As New XmlDocument()
                doc.Load(m_path)
                For Each entry As XmlElement In doc.DocumentElement.SelectNodes("Value")
                    m_values(entry.GetAttribute("Key")) = entry.InnerText
                Next
            Catch ex As XmlException
                m_values.Clear()
            Catch ex As IOException
                m_values.Clear()
            End Try
        End Sub

        ' Writes every value kept so far to the file.
        Public Sub PersistNow()
            Dim doc As New XmlDocument()
            Dim root As XmlElement = doc.CreateElement("AppState")
            doc.AppendChild(root)
            For Each pair As KeyValuePair(Of String, String) In m_values
                Dim entry As XmlElement = doc.CreateElement("Value")
                entry.SetAttribute("Key", pair.Key)
                entry.InnerText = pair.Value
                root.AppendChild(entry)
            Next
            doc.Save(m_path)
        End Sub

        Friend Sub SetValue(key As String, value As String)
            m_values(key) = value
        End Sub

        ' Nothing when no value is kept under the key.
        Friend Function GetValue(key As String) As String
            Dim value As String = Nothing
            m_values.TryGetValue(key, value)
            Return value
        End Function

    End Class

End Namespace
