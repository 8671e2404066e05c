' Holds one column's descriptive values as a plain record. Each of its ten properties reads and
' writes its own private field with no checks or conversions, and a constructor sets every field
' to a known start value. Callers may fill and read the fields in any order, since no property
' depends on another.
Option Strict Off
Option Explicit On

Imports System.data
Imports System.data.OleDb
Imports System.Runtime.InteropServices

''' <summary>
''' ProgId fixes the COM name this class registers under. Inheriting MarshalByRefObject means calls
''' from another application domain reach this instance through a proxy rather than a copy.
''' </summary>
<ProgId("aqtcolinfo_NET.aqtcolinfo")> _
Public Class aqtcolinfo
    Inherits System.MarshalByRefObject

    Private mvarcolname As String
    Private mvarcoltype As Short
    Private mvarcollen As Short
    Private mvarcolprec As Integer
    Private mvarcolscale As Short
    Private mvarcolptype As String
    Private mvarcolnulls As Short
    ''' <summary>
    ''' Tag and QBCol are typed Object, so they can hold any value. With Option Strict Off, members
    ''' used on them are resolved at run time.
    ''' </summary>
    Private mvarTag As Object
    Private mvarQBCol As Object
    Private mvarcolno As Short

    Public Property colnulls() As Short
        Get
            ' Each getter returns its value by assigning to the property name.
            colnulls = mvarcolnulls
        End Get
        Set(ByVal Value As Short)
            mvarcolnulls = Value
        End Set
    End Property

    Public Property colptype() As String
        Get
            colptype = mvarcolptype
        End Get
        Set(ByVal Value As String)
            mvarcolptype = Value
        End Set
    End Property

    Public Property colscale() As Short
        Get
            colscale = mvarcolscale
        End Get
        Set(ByVal Value As Short)
            mvarcolscale = Value
        End Set
    End Property

    Public Property colprec() As Integer
        Get
            colprec = mvarcolprec
        End Get
        Set(ByVal Value As Integer)
            mvarcolprec = Value
        End Set
    End Property

    Public Property collen() As Short
        Get
            collen = mvarcollen
        End Get
        Set(ByVal Value As Short)
            mvarcollen = Value
        End Set
    End Property

    Public Property coltype() As Short
        Get
            coltype = mvarcoltype
        End Get
        Set(ByVal Value As Short)
            mvarcoltype = Value
        End Set
    End Property

    Public Property colname() As String
        Get
            colname = mvarcolname
        End Get
        Set(ByVal Value As String)
            mvarcolname = Value
        End Set
    End Property

    Public Property Tag() As Object
        Get
            Tag = mvarTag
        End Get
        Set(ByVal Value As Object)
            mvarTag = Value
        End Set
    End Property

    Public Property QBCol() As Object
        Get
            QBCol = mvarQBCol
        End Get
        Set(ByVal Value As Object)
            mvarQBCol = Value
        End Set
    End Property

    Public Property ColNo() As Short
        Get
            ColNo = mvarcolno
        End Get
        Set(ByVal Value As Short)
            mvarcolno = Value
        End Set
    End Property

    ''' <summary>
    ''' Strings start empty and both Object slots start as Nothing, so colname and colptype are not
    ''' Nothing until a caller sets them so.
    ''' </summary>
    Public Sub New()
        mvarcolname = ""
        mvarcoltype = 0
        mvarcollen = 0
        mvarcolprec = 0
        mvarcolscale = 0
        mvarcolptype = ""
        mvarcolnulls = 0
        mvarcolno = 0
        mvarTag = Nothing
        mvarQBCol = Nothing
    End Sub

End Class
