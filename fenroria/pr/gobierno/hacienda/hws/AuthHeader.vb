' Describes an authentication SOAP header that carries a session key, session role, user type and
' user name, plus any extra XML attributes. Because it inherits SoapHeader, a web service proxy or
' method can attach it to a call. XmlSerializer turns the public properties into child elements of
' the header in the declared namespace. The properties only read and write their backing fields,
' with no checks.
Option Strict On
Option Explicit On


Namespace pr.gobierno.hacienda.hws
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", IsNullable:=false)>  _
    Partial Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' A null string field is left out of the serialized header rather than written as an empty
        ''' element.
        ''' </summary>
        Private sessionKeyField As String
        
        Private sessionRoleField As String
        
        Private userTypeField As String
        
        Private userNameField As String
        
        Private anyAttrField() As System.Xml.XmlAttribute
        
        Public Property SessionKey() As String
            Get
                Return Me.sessionKeyField
            End Get
            Set
                Me.sessionKeyField = value
            End Set
        End Property
        
        Public Property SessionRole() As String
            Get
                Return Me.sessionRoleField
            End Get
            Set
                Me.sessionRoleField = value
            End Set
        End Property
        
        Public Property UserType() As String
            Get
                Return Me.userTypeField
            End Get
            Set
                Me.userTypeField = value
            End Set
        End Property
        
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When reading, this collects attributes on the header element that match no named
        ''' property, and it writes them back when serializing; null means there are none.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
End Namespace
