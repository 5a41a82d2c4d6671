''' <summary>
''' Declares an empty sealed attribute, visible only within its assembly, that carries no data.
''' </summary>
Friend NotInheritable Class ExtensionAttribute
 Inherits Attribute
End Class
