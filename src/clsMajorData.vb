' Pairs a name with a Collection of minor items, both exposed as settable properties; a new
' instance starts with an empty collection and an empty name.
Option Strict On

'------------------------------------------------------------------------------
'clsMajorData.vb
' - Main Class of SC22 logical
' - ใช้เพื่อจัดกรองโครงสร้างระบบการทำงานของ Ai ,Ao ในรูปแบบของ Collection
'------------------------------------------------------------------------------
Public Class clsMajorData

    ''' <summary>
    ''' The Minor setter replaces this object outright, so callers holding the earlier collection
    ''' keep that one.
    ''' </summary>
    Private m_colMinor As New Collection
    Private m_name As String = ""
    Public Property Minor() As Collection
        Get
            Return m_colMinor
        End Get
        Set(ByVal value As Collection)
            m_colMinor = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property

End Class
