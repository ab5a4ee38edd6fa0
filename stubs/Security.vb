''' <summary>
''' Stand-in for the licence-key decoder, which these sources do not hold. It recognises no key:
''' every input decrypts to "", so frmRegistInfo refuses each key and the program runs as the
''' trial.
''' </summary>
Friend Class Security

    Friend Function DecryptString(ByVal encrypted As String) As String
        Return ""
    End Function
End Class
