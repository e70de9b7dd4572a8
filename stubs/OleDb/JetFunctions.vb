' STAND-IN: part of the OLE DB stand-in (see OleDbConnection.vb). Jet's functions that SQLite lacks,
' under the names that JetSql gives them.
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Module JetFunctions
        Private registered As Boolean

        Public Sub Register()
            If registered Then Exit Sub
            For Each f As Type In {GetType(JetStr), GetType(JetFormat), GetType(JetVal), GetType(JetLeft), GetType(JetFirst)}
                SqliteFunction.RegisterFunction(f)
            Next
            registered = True
        End Sub
    End Module

    ''' <summary>Str: a number as text with "." for decimals and a leading space when it is not negative.</summary>
    <SqliteFunction(Name:="JETSTR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Dim d As Double = Convert.ToDouble(args(0), CultureInfo.InvariantCulture)
            Return If(d < 0, "", " ") & d.ToString("0.###############", CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>
    ''' Format: the number rounded to the decimals of the pattern's first section, so that it
    ''' compares with numbers as Jet compares a formatted number with them.
    ''' </summary>
    <SqliteFunction(Name:="JETFORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class JetFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Dim section As String = CStr(args(1)).Split(";"c)(0)
            Dim decimals As Integer = If(section.Contains("."), section.Length - section.IndexOf("."c) - 1, 0)
            Return Math.Round(Convert.ToDouble(args(0), CultureInfo.InvariantCulture), decimals, MidpointRounding.AwayFromZero)
        End Function
    End Class

    ''' <summary>Val: the number at the start of the text, 0 when there is none.</summary>
    <SqliteFunction(Name:="JETVAL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetVal
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Val(Convert.ToString(args(0), CultureInfo.InvariantCulture))
        End Function
    End Class

    <SqliteFunction(Name:="JETLEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class JetLeft
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Left(Convert.ToString(args(0), CultureInfo.InvariantCulture), CInt(args(1)))
        End Function
    End Class

    ''' <summary>First as an aggregate: the first value of the group that is not Null.</summary>
    <SqliteFunction(Name:="JETFIRST", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Public Class JetFirst
        Inherits SqliteFunction
        Public Overrides Sub [Step](args() As Object, stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing AndAlso args(0) IsNot Nothing AndAlso Not IsDBNull(args(0)) Then contextData = args(0)
        End Sub
        Public Overrides Function Final(contextData As Object) As Object
            Return If(contextData, DBNull.Value)
        End Function
    End Class

End Namespace
