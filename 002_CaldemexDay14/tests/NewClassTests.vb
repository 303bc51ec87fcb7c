''' <summary>
''' xUnit tests for NewClass: multiplying two or three numbers, joining first and last names into
''' FullName, and filling an Authors table from a database.
''' </summary>
Public Class NewClassTests

    <Fact>
    Public Sub DoMathMultipliesTwoOrThreeAndThrowsOnOverflow()
        Dim calc As New NewClass
        Assert.Equal(6, calc.DoMath(2, 3))
        Assert.Equal(24, calc.DoMath(2, 3, 4))
        ' 50000 × 50000 is 2,500,000,000, above Integer's maximum of 2,147,483,647, so the call
        ' must throw rather than return a wrapped value.
        Assert.Throws(Of OverflowException)(Function() calc.DoMath(50000, 50000))
    End Sub

    <Fact>
    Public Sub FullNameJoinsNamesAndKeepsSpaceForUnsetFirstName()
        Dim person As New NewClass
        person.LastName = "Rowe"
        Assert.Equal(" Rowe", CStr(person.FullName))
        person.FirstName = "Ada"
        Assert.Equal("Ada Rowe", CStr(person.FullName))
    End Sub

    <Fact>
    Public Sub GetAuthorsFillsAuthorsFromServer()
        ' Passes only against a reachable database whose Authors table yields exactly two rows,
        ' the first with last name Rowe.
        Dim authors = New NewClass().GetAuthors("Data Source=127.0.0.1,14330;User ID=any;Password=any").Tables("Authors")
        Assert.Equal(2, authors.Rows.Count)
        Assert.Equal("Rowe", CStr(authors.Rows(0)("au_lname")))
    End Sub

End Class
