''' <summary>
''' The client's shared objects: the application (config, user, documents, form manager), the
''' database for the client's own SQL and the server's remote object.
''' </summary>
Public Module modAvvio
    Public app As clsApp
    Public db As clsSqlDb_Client
    Public RO As iRemObject
End Module
