Imports System.Data.Entity
Imports System.Globalization
Imports System.Linq.Expressions
Imports System.Resources
Imports System.Text.RegularExpressions

''' <summary>
''' Helpers shared by the DAOs and the screens.
''' </summary>
Public Module Util

    ''' <summary>
    ''' What a create/edit screen was opened for.
    ''' </summary>
    Public Enum Action
        Create
        Edit
    End Enum

    ''' <summary>
    ''' The next value of a database sequence. The database returns NUMBER, read as Decimal.
    ''' </summary>
    Public Function GetSequence(ByVal SequenceName As String, ByVal Context As DbContext) As Long
        Return CLng(Context.Database.SqlQuery(Of Decimal)("SELECT " & SequenceName & ".NEXTVAL FROM DUAL").First())
    End Function

    ''' <summary>
    ''' Sorts by the grid's sort string, e.g. "MIT_NAME Asc,MIT_ID Desc" (a column without Asc/Desc
    ''' sorts ascending). An empty string sorts by the first property, because paging needs an order.
    ''' </summary>
    Public Function OrderBy(Of T)(ByVal Source As IQueryable(Of T), ByVal SortExpression As String) As IQueryable(Of T)
        Dim Columns = SortExpression.Split(","c).Select(Function(c) c.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)).Where(Function(c) c.Length > 0).ToList()
        If Columns.Count = 0 Then Columns.Add({GetType(T).GetProperties()(0).Name})
        Dim Parameter = Expression.Parameter(GetType(T), "o")
        Dim Query As Expression = Source.Expression
        For i = 0 To Columns.Count - 1
            Dim Column = Expression.Property(Parameter, Columns(i)(0))
            Dim Method = If(i = 0, "OrderBy", "ThenBy") & If(Columns(i).Length > 1 AndAlso Columns(i)(1).ToUpper = "DESC", "Descending", "")
            Query = Expression.Call(GetType(Queryable), Method, {GetType(T), Column.Type}, Query, Expression.Quote(Expression.Lambda(Column, Parameter)))
        Next
        Return Source.Provider.CreateQuery(Of T)(Query)
    End Function

    ''' <summary>
    ''' The message of the innermost exception, where the database's own error usually is.
    ''' </summary>
    Public Function GetInnerExceptionMessage(ByVal ex As Exception) As String
        Do While ex.InnerException IsNot Nothing
            ex = ex.InnerException
        Loop
        Return ex.Message
    End Function

    ''' <summary>
    ''' A text of the language file; the key itself when the file has no such text.
    ''' </summary>
    Public Function GetResxMessage(ByVal Key As String) As String
        If AppModule.ResXResourceSet1 Is Nothing Then AppModule.ResXResourceSet1 = New ResXResourceSet(LangFile())
        Return If(AppModule.ResXResourceSet1.GetString(Key), Key)
    End Function

    ''' <summary>
    ''' The language file that LoginFrm reads as My.Resources.langFile.
    ''' </summary>
    Private Function LangFile() As String
        Return My.Resources.langFile
    End Function

    ''' <summary>
    ''' A date typed in a "00/00/0000" (day/month/year) mask; Nothing when blank or not a date.
    ''' </summary>
    Public Function CTypeDateString(ByVal Text As String) As Date?
        Dim Value As Date
        If Date.TryParseExact(Regex.Replace(Text, "\D+", " ").Trim(), "d M yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, Value) Then Return Value
        Return Nothing
    End Function

    ''' <summary>
    ''' A date and time typed in a "00/00/0000 90:00" (day/month/year hour:minute) mask. Throws
    ''' FormatException when the text is not a date.
    ''' </summary>
    Public Function CTypeDateTimeString(ByVal Text As String, Optional ByVal Provider As IFormatProvider = Nothing) As Date
        Return Date.ParseExact(Regex.Replace(Text, "\D+", " ").Trim(), "d M yyyy H m", If(Provider, CultureInfo.InvariantCulture))
    End Function

End Module
