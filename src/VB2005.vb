''' <summary>
''' Inherits everything from VB2008 unchanged, declaring no members of its own.
''' </summary>
Friend Class VB2005
    Inherits VB2008
End Class
