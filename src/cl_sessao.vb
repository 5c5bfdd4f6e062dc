''' <summary>
''' Holds session-wide values as plain properties over private fields. These cover the user's
''' identity and access level, the SQL Server connection details, the licence and demo flags, the
''' configuration file path, the accessible sectors and the company in use. Each property reads or
''' writes its own field with no validation, so a value keeps its field default until something
''' assigns it.
''' </summary>
Public Class cl_sessao
    Private myUserId As String = String.Empty       'Código do Processo
    Private myUserName As String = String.Empty     'Nome do utilizador
    ''' <summary>
    ''' Starts at 0. User_Nivel accepts any Integer, negatives included, with no range check.
    ''' </summary>
    Private myUserNivel As Integer = 0              'Nível de acesso do utilizador
    ''' <summary>
    ''' Kept apart from Servidor, SqlUser, SqlPassword and NomeBaseDados. Changing those fields does
    ''' not rebuild this string.
    ''' </summary>
    Private myConnectionString As String = String.Empty     'String da coneção
    ''' <summary>
    ''' Licenciado starts False and VersaoDemo starts True. Nothing here keeps the two flags
    ''' consistent, and setting one leaves the other unchanged.
    ''' </summary>
    Private myLicenciado As Boolean = False         'Indica se está licenciado ou em demo
    Private myVersaoDemo As Boolean = True          'Indica se é versão demo
    Private myServidor As String = String.Empty     'Código do servidor SQL onde está a BD
    Private mySqlUser As String = String.Empty      'utilizador com acessso ao SQL Server
    Private mySqlPassword As String = String.Empty  'password de acesso
    Private myNomeBaseDados As String = String.Empty    'Nome da base de dados
    Private myFicheiroIni As String = String.Empty  'Caminho para aceder ao ficheiro de confguração
    ''' <summary>
    ''' A single string whose format is not read or checked in this class.
    ''' </summary>
    Private myAcessoSectores As String = String.Empty     'sectores a que o utilizador tem acesso
    ''' <summary>
    ''' Backs Empresa_Uso, while myEmpresa_Nome backs Empresa_Uso_Nome, so the property names differ
    ''' from the field names.
    ''' </summary>
    Private myEmpresa As String = String.Empty
    Private myEmpresa_Nome As String = String.Empty

    Public Property User_Id() As String
        Get
            Return myUserId
        End Get
        Set(ByVal Value As String)
            myUserId = Value
        End Set
    End Property
    Public Property User_Name() As String
        Get
            Return myUserName
        End Get
        Set(ByVal Value As String)
            myUserName = Value
        End Set
    End Property
    Public Property User_Nivel() As Integer
        Get
            Return myUserNivel
        End Get
        Set(ByVal Value As Integer)
            myUserNivel = Value
        End Set
    End Property
    Public Property ConnectionString() As String
        Get
            Return myConnectionString
        End Get
        Set(ByVal Value As String)
            myConnectionString = Value
        End Set
    End Property
    Public Property Licenciado() As Boolean
        Get
            Return myLicenciado
        End Get
        Set(ByVal Value As Boolean)
            myLicenciado = Value
        End Set
    End Property
    Public Property VersaoDemo() As Boolean
        Get
            Return myVersaoDemo
        End Get
        Set(ByVal Value As Boolean)
            myVersaoDemo = Value
        End Set
    End Property
    Public Property Servidor() As String
        Get
            Return myServidor
        End Get
        Set(ByVal Value As String)
            myServidor = Value
        End Set
    End Property
    Public Property NomeBaseDados() As String
        Get
            Return myNomeBaseDados
        End Get
        Set(ByVal Value As String)
            myNomeBaseDados = Value
        End Set
    End Property
    Public Property SqlUser() As String
        Get
            Return mySqlUser
        End Get
        Set(ByVal Value As String)
            mySqlUser = Value
        End Set
    End Property
    Public Property SqlPassword() As String
        Get
            Return mySqlPassword
        End Get
        Set(ByVal Value As String)
            mySqlPassword = Value
        End Set
    End Property
    Public Property FicheiroIni() As String
        Get
            Return myFicheiroIni
        End Get
        Set(ByVal Value As String)
            myFicheiroIni = Value
        End Set
    End Property
    Public Property AcessoSectores() As String
        Get
            Return myAcessoSectores
        End Get
        Set(ByVal Value As String)
            myAcessoSectores = Value
        End Set
    End Property
    ''' <summary>
    ''' The company code and its name are set separately, so they can disagree if only one of them
    ''' is updated.
    ''' </summary>
    Public Property Empresa_Uso() As String
        Get
            Return myEmpresa
        End Get
        Set(ByVal Value As String)
            myEmpresa = Value
        End Set
    End Property
    Public Property Empresa_Uso_Nome() As String
        Get
            Return myEmpresa_Nome
        End Get
        Set(ByVal Value As String)
            myEmpresa_Nome = Value
        End Set
    End Property
End Class
