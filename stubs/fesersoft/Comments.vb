' Stand-in for the Fesersoft.VB.Comments attributes: comments kept on a member as attributes,
' readable by reflection.

''' <summary>The comment of a member.</summary>
<AttributeUsage(AttributeTargets.All, AllowMultiple:=False)>
Public Class VBXmlCommentAttribute
    Inherits Attribute
    Public ReadOnly Property Comment As String
    Public Sub New(ByVal comment As String)
        Me.Comment = comment
    End Sub
End Class

''' <summary>The comment of one parameter of a member.</summary>
<AttributeUsage(AttributeTargets.All, AllowMultiple:=True)>
Public Class VBXC_ParamAttribute
    Inherits Attribute
    Public ReadOnly Property Name As String
    Public ReadOnly Property Comment As String
    Public Sub New(ByVal name As String, ByVal comment As String)
        Me.Name = name
        Me.Comment = comment
    End Sub
End Class
