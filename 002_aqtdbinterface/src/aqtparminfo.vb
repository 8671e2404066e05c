''' <summary>
''' Describes one statement parameter as plain get/set properties: SQL type, length, precision,
''' scale, nullability and direction (parmptype), with the type name, value and name all held as
''' strings. Binding type, binding precision and a file name are Friend, so only code in this
''' assembly can read or set them. Tag holds any object the caller wants to attach. The constructor
''' resets every field and sets the direction to SQL_PARAM_INPUT. No property validates or converts
''' what it is given.
''' </summary>
<System.Runtime.InteropServices.ProgId("aqtparminfo_NET.aqtparminfo")> Public Class aqtparminfo
    Inherits System.MarshalByRefObject
    Private mvarparmtype As Short 'local copy
    Private mvarparmlen As Integer 'local copy
    Private mvarparmprec As Integer 'local copy
    Private mvarparmscale As Short 'local copy
    Private mvarparmnulls As Boolean 'local copy
    Private mvarparmptype As Short 'local copy
    Private mvarparmdtype As String
    ''' <summary>
    ''' The value is held as a string whatever parmtype says; nothing in this class converts it.
    ''' </summary>
    Private mvarparmvalue As String
    Private mvarparmname As String
    Private mvarbindtype As Integer
    Private mvarbindprec As Integer
    Private mvarfilename As String
    ''' <summary>
    ''' Being Friend, this and the two bind properties below cannot be reached by clients outside
    ''' the assembly.
    ''' </summary>
    Friend Property filename() As String
        Get
            filename = mvarfilename
        End Get
        Set(ByVal value As String)
            mvarfilename = value
        End Set
    End Property
    Friend Property bindprec() As Integer
        Get
            bindprec = mvarbindprec
        End Get
        Set(ByVal value As Integer)
            mvarbindprec = value
        End Set
    End Property
    Friend Property bindtype() As Integer
        Get
            bindtype = mvarbindtype
        End Get
        Set(ByVal value As Integer)
            mvarbindtype = value
        End Set
    End Property
    Public Property parmname() As String
        Get
            parmname = mvarparmname
        End Get
        Set(ByVal value As String)
            mvarparmname = value
        End Set
    End Property
    Public Property parmvalue() As String
        Get
            parmvalue = mvarparmvalue
        End Get
        Set(ByVal value As String)
            mvarparmvalue = value
        End Set
    End Property
    Public Property parmdtype() As String
        Get
            parmdtype = mvarparmdtype
        End Get
        Set(ByVal value As String)
            mvarparmdtype = value
        End Set
    End Property
    Public Property parmptype() As Short
        Get
            parmptype = mvarparmptype
        End Get
        Set(ByVal Value As Short)
            mvarparmptype = Value
        End Set
    End Property
    Public Property parmnulls() As Boolean
        Get
            parmnulls = mvarparmnulls
        End Get
        Set(ByVal Value As Boolean)
            mvarparmnulls = Value
        End Set
    End Property
    Public Property parmscale() As Short
        Get
            parmscale = mvarparmscale
        End Get
        Set(ByVal Value As Short)
            mvarparmscale = Value
        End Set
    End Property
    Public Property parmprec() As Integer
        Get
            parmprec = mvarparmprec
        End Get
        Set(ByVal Value As Integer)
            mvarparmprec = Value
        End Set
    End Property
    Public Property parmlen() As Integer
        Get
            parmlen = mvarparmlen
        End Get
        Set(ByVal Value As Integer)
            mvarparmlen = Value
        End Set
    End Property
    Public Property parmtype() As Short
        Get
            parmtype = mvarparmtype
        End Get
        Set(ByVal Value As Short)
            mvarparmtype = Value
        End Set
    End Property
    ''' <summary>
    ''' Not read anywhere in this class; it simply carries whatever object a caller stores.
    ''' </summary>
    Private mvarTag As Object

    Public Property Tag() As Object
        Get
            Tag = mvarTag
        End Get
        Set(ByVal value As Object)
            mvarTag = value
        End Set
    End Property
    ''' <summary>
    ''' Runs from the constructor, so every new instance starts with zero sizes, empty strings,
    ''' nulls disallowed and no Tag.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        mvarparmtype = 0
        mvarparmlen = 0
        mvarparmprec = 0
        mvarparmscale = 0
        mvarparmnulls = False
        ' The default direction is input, so a parameter whose direction is never set is treated
        ' as an input parameter.
        mvarparmptype = SQL_PARAM_INPUT
        mvarparmdtype = ""
        mvarparmvalue = ""
        mvarparmname = ""
        mvarfilename = ""
        mvarbindtype = 0
        mvarbindprec = 0
        mvarTag = Nothing
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
