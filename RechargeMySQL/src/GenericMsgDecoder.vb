''' <summary>
''' Removes two literal Dial*122* patterns from msg, then returns ObjFunction.ChckDictionary's
''' result for ser and that text.
''' </summary>
Class GenericMsgDecoder
    Inherits MessageDecoder1

    Function Status(ByVal msg As String, ByVal ser As String)
        Dim retStr As Object = ""
        msg = msg.Replace("Dial*122*<mob>#", "").Replace("Dial*122*mob#", "")
        retStr += ObjFunction.ChckDictionary(ser, msg)
        Return retStr
    End Function

End Class
