' Defines an attribute for assemblies or classes holding one public string.
Imports BK
Namespace Global.RustemSoft.Skater
<AttributeUsage(AttributeTargets.Assembly Or AttributeTargets.Class)> _
Public Class Skater_NET_Obfuscator
    Inherits System.Attribute

    Public base64 As String
End Class
End Namespace
