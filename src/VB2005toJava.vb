''' <summary>
''' Takes all behavior from VB2008toJava as is, adding or overriding nothing.
''' </summary>
Friend Class VB2005toJava
    Inherits VB2008toJava
End Class
