' Declares a SOAP client for a traffic estimator and the XML-serialized types it exchanges. A
' caller fills the four header fields on TrafficEstimatorService and passes an array of
' KeywordRequest to estimateKeywordList. Invoke serializes that array, together with the headers,
' as a wrapped literal message and deserializes the reply into KeywordEstimate objects. On the
' request and estimate types, each value field paired with a *Specified Boolean is written only
' when that flag is True. The endpoint is resolved once, when the client is constructed.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.google.adwords

    ''' <summary>
    ''' SOAP client of the traffic estimator. The endpoint comes from the environment variable
    ''' TYPOWORDS_ESTIMATOR_URL when it is set, else it is the service's own.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="TrafficEstimatorServiceSoapBinding", [Namespace]:="https://adwords.google.com/api/adwords/v2")>  _
    Public Class TrafficEstimatorService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The SoapHeaderAttribute entries above estimateKeywordList refer to these fields by their
        ''' exact names, so renaming a field breaks that binding. Set the fields before calling the
        ''' service so the headers go with the request.
        ''' </summary>
        Public useragentValue As useragent

        Public emailValue As email

        Public passwordValue As password

        Public tokenValue As token

        Public Sub New()
            MyBase.New
            ' The variable is read only here, so changing it later does not affect an existing
            ' instance, though Url can still be assigned directly.
            Dim urlSetting As String = Environment.GetEnvironmentVariable("TYPOWORDS_ESTIMATOR_URL")
            ' Only an unset variable, which returns Nothing, falls back to the built-in address.
            If (Not (urlSetting) Is Nothing) Then
                Me.Url = urlSetting
            Else
                Me.Url = "https://adwords.google.com/api/adwords/v2/TrafficEstimatorService"
            End If
        End Sub

        ''' <summary>
        ''' The empty first argument is the SOAPAction value. With Wrapped style, the parameters sit
        ''' inside an element named after the method in the service namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("useragentValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("emailValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("passwordValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("tokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="https://adwords.google.com/api/adwords/v2", ResponseNamespace:="https://adwords.google.com/api/adwords/v2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function estimateKeywordList(<System.Xml.Serialization.XmlElementAttribute("keywordRequests")> ByVal keywordRequests() As KeywordRequest) As <System.Xml.Serialization.XmlElementAttribute("estimateKeywordListReturn")> KeywordEstimate()
            ' Invoke finds this method's attributes through its name, so the string must match the
            ' function name. The array travels as one parameter, and the return value arrives as
            ' the first element of results.
            Dim results() As Object = Me.Invoke("estimateKeywordList", New Object() {keywordRequests})
            Return CType(results(0), KeywordEstimate())
        End Function
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2", IsNullable:=false)>  _
    Public Class email
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' With XmlTextAttribute, the strings become the text content of the header element rather
        ''' than child elements, so Text = {"abc"} yields a header whose text is abc. The other
        ''' header classes follow the same pattern.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Text() As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2", IsNullable:=false)>  _
    Public Class password
        Inherits System.Web.Services.Protocols.SoapHeader

        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Text() As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2", IsNullable:=false)>  _
    Public Class responseTime
        Inherits System.Web.Services.Protocols.SoapHeader

        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Text() As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2", IsNullable:=false)>  _
    Public Class clientEmail
        Inherits System.Web.Services.Protocols.SoapHeader

        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Text() As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2", IsNullable:=false)>  _
    Public Class operations
        Inherits System.Web.Services.Protocols.SoapHeader

        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Text() As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2", IsNullable:=false)>  _
    Public Class token
        Inherits System.Web.Services.Protocols.SoapHeader

        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Text() As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2", IsNullable:=false)>  _
    Public Class useragent
        Inherits System.Web.Services.Protocols.SoapHeader

        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Text() As String
    End Class

    ''' <summary>
    ''' Requests nest as campaign, then ad groups, then keywords. CampaignEstimate, AdGroupEstimate
    ''' and KeywordEstimate mirror that nesting in replies.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2")>  _
    Public Class CampaignRequest

        Public id As Integer

        ''' <summary>
        ''' Under XmlSerializer's Specified convention, id is left out of the XML while this flag is
        ''' False, so setting only id sends nothing. On reading, the flag becomes True when the
        ''' element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public idSpecified As Boolean

        Public optInSearchNetwork As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public optInSearchNetworkSpecified As Boolean

        Public optInContentNetwork As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public optInContentNetworkSpecified As Boolean

        ''' <summary>
        ''' GeoTarget declares no members, so an assigned instance serializes as an empty element.
        ''' </summary>
        Public geoTargeting As GeoTarget

        ''' <summary>
        ''' With IsNullable True on the array, Nothing is written as a nil element instead of being
        ''' omitted. Each string is written as an item element named languages.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true),  _
         System.Xml.Serialization.XmlArrayItemAttribute("languages", IsNullable:=false)>  _
        Public languageTargeting() As String

        ''' <summary>
        ''' XmlElementAttribute on an array writes each item as a sibling element named
        ''' adGroupRequests, with no wrapping container element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("adGroupRequests")>  _
        Public adGroupRequests() As AdGroupRequest
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2")>  _
    Public Class GeoTarget
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2")>  _
    Public Class KeywordEstimate

        ''' <summary>
        ''' In the estimate, only id has a Specified flag. The remaining fields are plain values
        ''' that default to zero when the element is missing.
        ''' </summary>
        Public id As Integer

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public idSpecified As Boolean

        Public impressions As Integer

        Public ctr As Single

        Public cpc As Long

        Public avgPosition As Single

        Public notShownPerDay As Integer
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2")>  _
    Public Class AdGroupEstimate

        Public id As Integer

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public idSpecified As Boolean

        ''' <summary>
        ''' Like adGroupRequests, the estimates are flattened into repeated sibling elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("keywordEstimates")>  _
        Public keywordEstimates() As KeywordEstimate
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2")>  _
    Public Class CampaignEstimate

        Public id As Integer

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public idSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute("adGroupEstimates")>  _
        Public adGroupEstimates() As AdGroupEstimate
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2")>  _
    Public Class KeywordRequest

        Public id As Integer

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public idSpecified As Boolean

        ''' <summary>
        ''' The enum value is sent only when typeSpecified is True. Otherwise the element is
        ''' omitted, even for the enum's first member.
        ''' </summary>
        Public type As KeywordType

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public typeSpecified As Boolean

        ''' <summary>
        ''' text has no Specified flag, so it is written whenever it is not Nothing.
        ''' </summary>
        Public text As String

        Public maxCpc As Long

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public maxCpcSpecified As Boolean

        ''' <summary>
        ''' Because of negativeSpecified, a False here is dropped from the request unless that flag
        ''' is set. Only a set flag sends an explicit false.
        ''' </summary>
        Public negative As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public negativeSpecified As Boolean
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://adwords.google.com/api/adwords/v2")>  _
    Public Class AdGroupRequest

        Public id As Integer

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public idSpecified As Boolean

        Public maxCpc As Long

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public maxCpcSpecified As Boolean

        ''' <summary>
        ''' The same keywordRequests element name is used as the parameter name of
        ''' estimateKeywordList, so one KeywordRequest shape serves both the nested and the direct
        ''' request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("keywordRequests")>  _
        Public keywordRequests() As KeywordRequest
    End Class

End Namespace
