''' <summary>
''' Holds eight string settings for one server entry; each read/write property stores and returns
''' its backing field unchanged, with no validation, trimming or defaults, so any value never
''' assigned reads back as Nothing.
''' </summary>
Public Class NFeServer

    ''' <summary>
    ''' Backing fields start as Nothing and nothing here ties them together, so callers must keep
    ''' Server, URL, Ambiente and the rest consistent with each other.
    ''' </summary>
    Private m_Server As String
    Private m_UF As String
    Private m_ID As String
    Private m_Versao As String
    Private m_Modelo As String
    Private m_Ambiente As String
    Private m_URL As String
    Private m_Classe As String

    Public Property Server() As String
        Get
            Return Me.m_Server
        End Get
        Set(ByVal value As String)
            Me.m_Server = value
        End Set
    End Property
    Public Property UF() As String
        Get
            Return Me.m_UF
        End Get
        Set(ByVal value As String)
            Me.m_UF = value
        End Set
    End Property
    Public Property ID() As String
        Get
            Return Me.m_ID
        End Get
        Set(ByVal value As String)
            Me.m_ID = value
        End Set
    End Property
    Public Property Versao() As String
        Get
            Return Me.m_Versao
        End Get
        Set(ByVal value As String)
            Me.m_Versao = value
        End Set
    End Property
    Public Property Modelo() As String
        Get
            Return Me.m_Modelo
        End Get
        Set(ByVal value As String)
            Me.m_Modelo = value
        End Set
    End Property
    Public Property Ambiente() As String
        Get
            Return Me.m_Ambiente
        End Get
        Set(ByVal value As String)
            Me.m_Ambiente = value
        End Set
    End Property
    ''' <summary>
    ''' URL is kept as plain text and is not parsed into a Uri, so a malformed address only fails in
    ''' whatever code later uses it.
    ''' </summary>
    Public Property URL() As String
        Get
            Return Me.m_URL
        End Get
        Set(ByVal value As String)
            Me.m_URL = value
        End Set
    End Property
    Public Property Classe() As String
        Get
            Return Me.m_Classe
        End Get
        Set(ByVal value As String)
            Me.m_Classe = value
        End Set
    End Property

End Class
