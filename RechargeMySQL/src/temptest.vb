' Reads the XML text in the first rich text box, collects the Status, OperatorTxnId, Mobile,
' MerOid and Balance element contents by name, and writes them as one hash-separated line to the
' second box.
Imports System.IO
Imports System.Xml
Public Class temptest

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim status As String = ""
        ' Values start empty, so a missing tag shows nothing after its label.
        Dim txn, mobileno, systemid, balance As String
        txn = ""
        mobileno = ""
        systemid = ""
        balance = ""
        Using reader As XmlReader = XmlReader.Create(New StringReader(RichTextBox1.Text.Trim))
            reader.Read()
            Do While Not reader.EOF
                If reader.IsStartElement Then
                    ' Process content of element

                    If reader.IsStartElement Then
                        If reader.Name = "Status" Then
                            ' ReadInnerXml moves the reader past the end tag, so no extra Read is
                            ' needed; a repeated tag overwrites the earlier value.
                            status = reader.ReadInnerXml()
                        ElseIf reader.Name = "OperatorTxnId" Then
                            txn = reader.ReadInnerXml()
                        ElseIf reader.Name = "Mobile" Then
                            mobileno = reader.ReadInnerXml()
                        ElseIf reader.Name = "MerOid" Then
                            systemid = reader.ReadInnerXml()
                        ElseIf reader.Name = "Balance" Then
                            balance = reader.ReadInnerXml()
                        Else
                            ' Every other node advances one step, so the loop always reaches EOF.
                            reader.Read()
                        End If
                    End If

                Else
                    reader.Read()
                End If
            Loop
            ' Input holding only <Status>OK</Status> gives
            ' "Status:OK#Mobileno:#SystemId:#OptxId:#Your Bal is: ".
            RichTextBox2.Text = ("Status:" + status + "#Mobileno:" + mobileno + "#SystemId:" + systemid + "#OptxId:" + txn + "#Your Bal is: " + balance)
        End Using
    End Sub
End Class
