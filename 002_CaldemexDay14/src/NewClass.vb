' Loads every row of the Authors table into a DataSet, multiplies two or three integers, and holds
' a first and last name that FullName joins with a space.
Imports System.Data.SqlClient

Public Class NewClass

    Dim m_Fname As String
    Dim m_LName As String


    Public Function GetAuthors(ByVal ConnectionString As String) As DataSet

        Dim cn As New SqlConnection(ConnectionString)
        ' The connection is left closed here; Fill opens it and closes it again afterward.
        Dim cmd As SqlCommand = New SqlCommand("Select * from Authors", cn)
        Dim da As SqlDataAdapter = New SqlDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        ' The rows go into a DataTable named "Authors" inside ds.
        da.Fill(ds, "Authors")
        Return ds
    End Function

    ''' <summary>
    ''' A product outside the Integer range raises an OverflowException unless integer overflow
    ''' checks are turned off.
    ''' </summary>
    Overloads Function DoMath(ByVal num1 As Integer, ByVal num2 As Integer) As Integer
        Return num1 * num2
    End Function

    Overloads Function DoMath(ByVal num1 As Integer, ByVal num2 As Integer, ByVal num3 As Integer) As Integer
        Return num1 * num2 * num3
    End Function

    Public Property FirstName()
        Get
            Return (m_Fname)
        End Get
        Set(ByVal value)
            m_Fname = value
        End Set
    End Property

    Public Property LastName()
        Get
            Return (m_LName)
        End Get
        Set(ByVal value)
            m_LName = value

        End Set
    End Property

    Public ReadOnly Property FullName()
        Get
            ' A name that was never set counts as empty, so setting only LastName to "Smith"
            ' yields " Smith".
            Return m_Fname + " " + m_LName
        End Get

    End Property

End Class
