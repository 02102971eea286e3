' Lists keyword match kinds, with XML serialization placing the type in the AdWords v2 namespace.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.google.adwords

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://adwords.google.com/api/adwords/v2")> _
    Public Enum KeywordType As Integer

        ''' <summary>
        ''' Zero is the default, so an unset KeywordType field reads as Broad.
        ''' </summary>
        Broad = 0

        Phrase = 1

        Exact = 2
    End Enum
End Namespace
