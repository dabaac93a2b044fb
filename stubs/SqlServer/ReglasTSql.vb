' Part of the SQL Server stand-in (see SqlServerFactory.vb): the rewrite of a T-SQL command text
' into MariaDB's dialect ([brackets] are left to the session's sql_mode MSSQL). The text is cut
' into pieces first, so string literals are never touched, but for a whole literal that SQL Server
' reads as a date; a rule only renames, blanks or adds text around pieces.
Namespace SqlServer

    Friend Module ReglasTSql

        Private Enum Clase
            Espacio
            Cadena
            Nombre
            Numero
            Simbolo
        End Enum

        Private NotInheritable Class Pieza
            Public ReadOnly Clase As Clase
            Public Texto As String
            Public Antes As String = ""
            Public Despues As String = ""

            Public Sub New(clase As Clase, texto As String)
                Me.Clase = clase
                Me.Texto = texto
            End Sub

            Public Function Es(ParamArray textos() As String) As Boolean
                Return textos.Any(Function(t) String.Equals(t, Texto, StringComparison.OrdinalIgnoreCase))
            End Function
        End Class

        ' Words before "(" that open a list or subquery, not a function call.
        Private ReadOnly PalabrasClave As String() = {"IN", "AND", "OR", "NOT", "ON", "WHERE", "SELECT", "AS", "THEN", "ELSE",
                                                      "WHEN", "FROM", "VALUES", "EXISTS", "JOIN", "BY", "SET", "IS", "INTO"}
        ' Functions whose result is text.
        Private ReadOnly FuncionesTexto As String() = {"SPACE", "LTRIM", "RTRIM", "TRIM", "UPPER", "LOWER", "SUBSTRING", "LEFT", "RIGHT",
                                                       "REPLACE", "CHAR", "NCHAR", "CONCAT", "REPLICATE", "STR"}
        Private ReadOnly TiposTexto As String() = {"VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT"}

        ''' <summary>
        ''' Returns the MariaDB text of a T-SQL command. columnasTexto names the columns that hold text,
        ''' which decides whether a "+" joins strings.
        ''' </summary>
        Public Function Reescribir(sql As String, columnasTexto As ISet(Of String)) As String
            If String.IsNullOrEmpty(sql) Then Return sql
            Dim piezas As List(Of Pieza) = Separar(sql)
            SelectDosAsteriscos(Significativas(piezas))
            BaseDosPuntos(Significativas(piezas))
            QuitarIndices(Significativas(piezas))
            ExecACall(Significativas(piezas))
            UpdateFrom(Significativas(piezas))
            ConcatenarTexto(Significativas(piezas), columnasTexto)
            Dim s As List(Of Pieza) = Significativas(piezas)
            IsNullACoalesce(s)
            ConvertACast(s)
            CastVarchar(Significativas(piezas))
            LenACharLength(Significativas(piezas))
            TopALimit(Significativas(piezas))
            FechasMesDiaAnio(Significativas(piezas))
            TruncateADelete(Significativas(piezas))
            Dim texto As New Text.StringBuilder(sql.Length + 16)
            For Each p In piezas
                texto.Append(p.Antes).Append(p.Texto).Append(p.Despues)
            Next
            Return texto.ToString()
        End Function

        Private Function Separar(sql As String) As List(Of Pieza)
            Dim piezas As New List(Of Pieza)
            Dim n As Integer = sql.Length
            Dim i As Integer = 0
            While i < n
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                Dim clase As Clase
                If Char.IsWhiteSpace(c) Then
                    While j < n AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    End While
                    clase = Clase.Espacio
                ElseIf c = "'"c Then
                    While j < n
                        If sql(j) = "'"c Then
                            If j + 1 < n AndAlso sql(j + 1) = "'"c Then
                                j += 2
                                Continue While
                            End If
                            j += 1
                            Exit While
                        End If
                        j += 1
                    End While
                    clase = Clase.Cadena
                ElseIf c = "["c Then
                    j = sql.IndexOf("]"c, i)
                    j = If(j < 0, n, j + 1)
                    clase = Clase.Nombre
                ElseIf c = "-"c AndAlso j < n AndAlso sql(j) = "-"c Then
                    j = sql.IndexOf(ControlChars.Lf, i)
                    j = If(j < 0, n, j)
                    clase = Clase.Espacio
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse "_@#$".IndexOf(sql(j)) >= 0)
                        j += 1
                    End While
                    clase = Clase.Nombre
                ElseIf Char.IsDigit(c) Then
                    While j < n AndAlso (Char.IsDigit(sql(j)) OrElse (sql(j) = "."c AndAlso j + 1 < n AndAlso Char.IsDigit(sql(j + 1))))
                        j += 1
                    End While
                    clase = Clase.Numero
                Else
                    clase = Clase.Simbolo
                End If
                piezas.Add(New Pieza(clase, sql.Substring(i, j - i)))
                i = j
            End While
            Return piezas
        End Function

        Private Function Significativas(piezas As List(Of Pieza)) As List(Of Pieza)
            Return piezas.Where(Function(p) p.Clase <> Clase.Espacio AndAlso p.Texto.Length > 0).ToList()
        End Function

        Private Sub Borrar(s As List(Of Pieza), desde As Integer, hasta As Integer)
            For i As Integer = desde To hasta
                s(i).Texto = ""
            Next
        End Sub

        Private Function Cierre(s As List(Of Pieza), apertura As Integer) As Integer
            Dim nivel As Integer = 0
            For i As Integer = apertura To s.Count - 1
                If s(i).Texto = "(" Then nivel += 1
                If s(i).Texto = ")" Then nivel -= 1
                If nivel = 0 Then Return i
            Next
            Return s.Count - 1
        End Function

        Private Function Apertura(s As List(Of Pieza), cierre As Integer) As Integer
            Dim nivel As Integer = 0
            For i As Integer = cierre To 0 Step -1
                If s(i).Texto = ")" Then nivel += 1
                If s(i).Texto = "(" Then nivel -= 1
                If nivel = 0 Then Return i
            Next
            Return 0
        End Function

        Private Function EsLlamada(s As List(Of Pieza), i As Integer) As Boolean
            Return s(i).Clase = Clase.Nombre AndAlso i + 1 < s.Count AndAlso s(i + 1).Texto = "(" AndAlso Not s(i).Es(PalabrasClave)
        End Function

        ''' <summary>
        ''' Start and end (the ";" or the text's end) of each statement of a batch.
        ''' </summary>
        Private Function Sentencias(s As List(Of Pieza)) As List(Of Tuple(Of Integer, Integer))
            Dim lista As New List(Of Tuple(Of Integer, Integer))
            Dim inicio As Integer = 0
            Dim nivel As Integer = 0
            For i As Integer = 0 To s.Count - 1
                If s(i).Texto = "(" Then nivel += 1
                If s(i).Texto = ")" Then nivel -= 1
                If s(i).Texto = ";" AndAlso nivel = 0 Then
                    lista.Add(Tuple.Create(inicio, i))
                    inicio = i + 1
                End If
            Next
            If inicio < s.Count Then lista.Add(Tuple.Create(inicio, s.Count))
            Return lista
        End Function

        ' SELECT *,*  ->  SELECT *
        Private Sub SelectDosAsteriscos(s As List(Of Pieza))
            For i As Integer = 0 To s.Count - 4
                If s(i).Es("SELECT") AndAlso s(i + 1).Texto = "*" AndAlso s(i + 2).Texto = "," AndAlso s(i + 3).Texto = "*" Then Borrar(s, i + 2, i + 3)
            Next
        End Sub

        ' Base..Tabla  ->  Base.Tabla
        Private Sub BaseDosPuntos(s As List(Of Pieza))
            For i As Integer = 0 To s.Count - 4
                If s(i).Clase = Clase.Nombre AndAlso s(i + 1).Texto = "." AndAlso s(i + 2).Texto = "." AndAlso s(i + 3).Clase = Clase.Nombre Then Borrar(s, i + 1, i + 1)
            Next
        End Sub

        ' table hints WITH(INDEX(...)), WITH(NOLOCK) are dropped.
        Private Sub QuitarIndices(s As List(Of Pieza))
            For i As Integer = 1 To s.Count - 3
                If s(i).Es("WITH") AndAlso s(i + 1).Texto = "(" AndAlso s(i + 2).Es("INDEX", "NOLOCK") Then Borrar(s, i, Cierre(s, i + 1))
            Next
        End Sub

        ' EXEC[UTE] p 'a', 1  ->  CALL p('a', 1)
        Private Sub ExecACall(s As List(Of Pieza))
            For Each sentencia In Sentencias(s)
                Dim inicio As Integer = sentencia.Item1
                Dim fin As Integer = sentencia.Item2
                If fin - inicio < 2 OrElse Not s(inicio).Es("EXEC", "EXECUTE") Then Continue For
                s(inicio).Texto = "CALL"
                s(inicio + 1).Despues &= "("
                If fin < s.Count Then
                    s(fin).Antes = ")" & s(fin).Antes
                Else
                    s(fin - 1).Despues &= ")"
                End If
            Next
        End Sub

        ' UPDATE T SET ... FROM T WHERE ...  ->  UPDATE T SET ... WHERE ... (top-level FROM only)
        Private Sub UpdateFrom(s As List(Of Pieza))
            For Each sentencia In Sentencias(s)
                Dim inicio As Integer = sentencia.Item1
                Dim fin As Integer = sentencia.Item2
                If fin - inicio < 2 OrElse Not s(inicio).Es("UPDATE") Then Continue For
                Dim nivel As Integer = 0
                For i As Integer = inicio + 2 To fin - 2
                    If s(i).Texto = "(" Then nivel += 1
                    If s(i).Texto = ")" Then nivel -= 1
                    If nivel = 0 AndAlso s(i).Es("FROM") AndAlso s(i + 1).Es(s(inicio + 1).Texto) Then
                        Borrar(s, i, i + 1)
                        Exit For
                    End If
                Next
            Next
        End Sub

        ' a + b where an operand is text  ->  a || b (the session's sql_mode joins strings with ||).
        ' A chain a + b + c is text as a whole when any of its operands is.
        Private Sub ConcatenarTexto(s As List(Of Pieza), columnasTexto As ISet(Of String))
            ' Unlike SQL Server, which picks string joining from the operands' data types, this
            ' rewrite chooses "||" only from an operand's shape and the names in columnasTexto. A
            ' quoted literal, a text function, a CAST or CONVERT to a text type, or a listed
            ' column counts as text. A variable or an unlisted text column does not, so @a + @b
            ' stays an arithmetic "+".
            Dim k As Integer = 0
            While k < s.Count
                If s(k).Texto <> "+" OrElse k = 0 OrElse k = s.Count - 1 OrElse Not CierraOperando(s(k - 1)) Then
                    k += 1
                    Continue While
                End If
                Dim signos As New List(Of Integer)
                Dim hayTexto As Boolean = EsTexto(s, OperandoIzquierdo(s, k - 1), k - 1, columnasTexto)
                Do
                    Dim fin As Integer = OperandoDerecho(s, k + 1)
                    signos.Add(k)
                    hayTexto = hayTexto OrElse EsTexto(s, k + 1, fin, columnasTexto)
                    k = fin + 1
                Loop While k < s.Count - 1 AndAlso s(k).Texto = "+"
                If hayTexto Then
                    For Each signo In signos
                        s(signo).Texto = "||"
                    Next
                End If
                ' On from the chain's first sign, so a "+" inside one of its operands is seen too.
                k = signos(0) + 1
            End While
        End Sub

        Private Function CierraOperando(p As Pieza) As Boolean
            Return p.Clase = Clase.Cadena OrElse p.Clase = Clase.Numero OrElse p.Texto = ")" OrElse
                (p.Clase = Clase.Nombre AndAlso Not p.Es(PalabrasClave))
        End Function

        Private Function OperandoIzquierdo(s As List(Of Pieza), fin As Integer) As Integer
            Dim inicio As Integer = fin
            If s(fin).Texto = ")" Then
                inicio = Apertura(s, fin)
                If inicio > 0 AndAlso EsLlamada(s, inicio - 1) Then inicio -= 1
            ElseIf s(fin).Es("END") Then
                Dim nivel As Integer = 0
                For i As Integer = fin To 0 Step -1
                    If s(i).Es("END") Then nivel += 1
                    If s(i).Es("CASE") Then nivel -= 1
                    If nivel = 0 Then Return i
                Next
            Else
                While inicio >= 2 AndAlso s(inicio - 1).Texto = "." AndAlso s(inicio - 2).Clase = Clase.Nombre
                    inicio -= 2
                End While
            End If
            Return inicio
        End Function

        Private Function OperandoDerecho(s As List(Of Pieza), inicio As Integer) As Integer
            If s(inicio).Texto = "(" Then Return Cierre(s, inicio)
            If EsLlamada(s, inicio) Then Return Cierre(s, inicio + 1)
            If s(inicio).Es("CASE") Then
                Dim nivel As Integer = 0
                For i As Integer = inicio To s.Count - 1
                    If s(i).Es("CASE") Then nivel += 1
                    If s(i).Es("END") Then nivel -= 1
                    If nivel = 0 Then Return i
                Next
                Return s.Count - 1
            End If
            Dim fin As Integer = inicio
            While fin + 2 < s.Count AndAlso s(fin + 1).Texto = "." AndAlso s(fin + 2).Clase = Clase.Nombre
                fin += 2
            End While
            Return fin
        End Function

        Private Function EsTexto(s As List(Of Pieza), inicio As Integer, fin As Integer, columnasTexto As ISet(Of String)) As Boolean
            Dim p As Pieza = s(inicio)
            If p.Clase = Clase.Cadena Then Return True
            If p.Texto = "(" Then Return EsExpresionTexto(s, inicio + 1, fin - 1, columnasTexto)
            If p.Es("CASE") Then
                For i As Integer = inicio To fin - 1
                    If s(i).Es("THEN", "ELSE") AndAlso s(i + 1).Clase = Clase.Cadena Then Return True
                Next
                Return False
            End If
            If EsLlamada(s, inicio) Then
                If p.Es(FuncionesTexto) Then Return True
                If p.Es("CONVERT") Then Return s(inicio + 2).Es(TiposTexto)
                If p.Es("CAST") Then
                    For i As Integer = inicio + 2 To fin - 1
                        If s(i).Es("AS") AndAlso s(i + 1).Es(TiposTexto) Then Return True
                    Next
                    Return False
                End If
                If p.Es("ISNULL", "COALESCE", "IFNULL") Then
                    Dim desde As Integer = inicio + 2
                    Dim nivel As Integer = 0
                    For i As Integer = inicio + 2 To fin
                        If s(i).Texto = "(" Then nivel += 1
                        If s(i).Texto = ")" Then nivel -= 1
                        If (s(i).Texto = "," AndAlso nivel = 0) OrElse i = fin Then
                            If EsExpresionTexto(s, desde, i - 1, columnasTexto) Then Return True
                            desde = i + 1
                        End If
                    Next
                End If
                Return False
            End If
            If s(fin).Clase = Clase.Nombre Then Return columnasTexto.Contains(s(fin).Texto.Trim("["c, "]"c))
            Return False
        End Function

        Private Function EsExpresionTexto(s As List(Of Pieza), inicio As Integer, fin As Integer, columnasTexto As ISet(Of String)) As Boolean
            Dim i As Integer = inicio
            While i <= fin
                Dim finOperando As Integer = OperandoDerecho(s, i)
                If EsTexto(s, i, finOperando, columnasTexto) Then Return True
                If finOperando + 1 > fin OrElse s(finOperando + 1).Texto <> "+" Then Return False
                i = finOperando + 2
            End While
            Return False
        End Function

        ' '12/15/2026 14:01:36' (a Date the program writes into its SQL as text, which SQL Server
        ' reads as month/day/year)  ->  '2026-12-15 14:01:36', the form MariaDB reads.
        Private ReadOnly FechaMesDiaAnio As New Text.RegularExpressions.Regex("^'(\d{1,2})/(\d{1,2})/(\d{4})( \d{1,2}:\d{2}:\d{2})?'$")

        Private Sub FechasMesDiaAnio(s As List(Of Pieza))
            For Each p In s.Where(Function(x) x.Clase = Clase.Cadena)
                Dim fecha = FechaMesDiaAnio.Match(p.Texto)
                If fecha.Success Then p.Texto = "'" & fecha.Groups(3).Value & "-" & fecha.Groups(1).Value.PadLeft(2, "0"c) & "-" & fecha.Groups(2).Value.PadLeft(2, "0"c) & fecha.Groups(4).Value & "'"
            Next
        End Sub

        ' ISNULL(a,b)  ->  COALESCE(a,b)
        Private Sub IsNullACoalesce(s As List(Of Pieza))
            For i As Integer = 0 To s.Count - 2
                If s(i).Es("ISNULL") AndAlso s(i + 1).Texto = "(" Then s(i).Texto = "COALESCE"
            Next
        End Sub

        ' CONVERT(varchar(n), x)  ->  CAST(x AS CHAR(n));  CONVERT(varchar, x, 120)  ->  DATE_FORMAT(x, '%Y-%m-%d %H:%i:%s')
        Private Sub ConvertACast(s As List(Of Pieza))
            For i As Integer = 0 To s.Count - 2
                If Not (s(i).Es("CONVERT") AndAlso s(i + 1).Texto = "(") Then Continue For
                Dim cierreConvert As Integer = Cierre(s, i + 1)
                Dim comas As New List(Of Integer)
                Dim nivel As Integer = 0
                For j As Integer = i + 2 To cierreConvert - 1
                    If s(j).Texto = "(" Then nivel += 1
                    If s(j).Texto = ")" Then nivel -= 1
                    If s(j).Texto = "," AndAlso nivel = 0 Then comas.Add(j)
                Next
                If comas.Count = 0 Then Continue For
                Dim tipo As String = String.Concat(s.Skip(i + 2).Take(comas(0) - i - 2).Select(Function(p) p.Texto))
                If s(i + 2).Es("VARCHAR", "NVARCHAR", "NCHAR") Then tipo = "CHAR" & tipo.Substring(s(i + 2).Texto.Length)
                Borrar(s, i + 2, comas(0))
                ' With a third argument, any style number gets the year-month-day
                ' hour:minute:second form here, and the length in tipo is dropped. SQL Server
                ' formats each style its own way and cuts the result to n characters. So
                ' CONVERT(varchar(10), d, 120) gives '2026-12-15' there, but the full date and
                ' time here.
                If comas.Count > 1 Then
                    s(i).Texto = "DATE_FORMAT"
                    Borrar(s, comas(1) + 1, cierreConvert - 1)
                    s(cierreConvert).Antes = "'%Y-%m-%d %H:%i:%s'" & s(cierreConvert).Antes
                Else
                    ' CONVERT(varchar, x) with no length becomes CAST(x AS CHAR). SQL Server cuts
                    ' such a result to 30 characters, while MariaDB's CHAR without a length keeps
                    ' the whole value.
                    s(i).Texto = "CAST"
                    s(cierreConvert).Antes = " AS " & tipo & s(cierreConvert).Antes
                End If
            Next
        End Sub

        ' CAST(x AS varchar)  ->  CAST(x AS CHAR); a length, as in VARCHAR(n), MariaDB takes as it is.
        Private Sub CastVarchar(s As List(Of Pieza))
            For i As Integer = 0 To s.Count - 2
                ' SQL Server cuts CAST(x AS varchar) with no length to 30 characters. MariaDB's
                ' CAST AS CHAR without a length does not, so longer values come back whole here.
                If s(i).Es("AS") AndAlso s(i + 1).Es("VARCHAR", "NVARCHAR") AndAlso (i + 2 = s.Count OrElse s(i + 2).Texto <> "(") Then s(i + 1).Texto = "CHAR"
            Next
        End Sub

        ' LEN(x)  ->  CHAR_LENGTH(RTRIM(x)) (LEN ignores trailing blanks)
        Private Sub LenACharLength(s As List(Of Pieza))
            For i As Integer = 0 To s.Count - 2
                If s(i).Es("LEN") AndAlso s(i + 1).Texto = "(" Then
                    s(i).Texto = "CHAR_LENGTH"
                    s(i + 1).Despues &= "RTRIM("
                    Dim c As Integer = Cierre(s, i + 1)
                    s(c).Antes = ")" & s(c).Antes
                End If
            Next
        End Sub

        ' TRUNCATE TABLE t  ->  DELETE FROM t: SQL Server undoes a TRUNCATE with its transaction,
        ' while MariaDB commits on it.
        Private Sub TruncateADelete(s As List(Of Pieza))
            For i As Integer = 0 To s.Count - 2
                If s(i).Es("TRUNCATE") AndAlso s(i + 1).Es("TABLE") Then
                    s(i).Texto = "DELETE"
                    s(i + 1).Texto = "FROM"
                End If
            Next
        End Sub

        ' SELECT [DISTINCT] TOP n ...  ->  SELECT [DISTINCT] ... LIMIT n, at the end of that SELECT's
        ' own scope; inside IN (...) the subquery is wrapped, as MariaDB takes no LIMIT there. UPDATE
        ' TOP (n) ... takes its LIMIT n at the end of the statement.
        Private Sub TopALimit(s As List(Of Pieza))
            For i As Integer = 1 To s.Count - 2
                If Not (s(i).Es("TOP") AndAlso s(i - 1).Es("SELECT", "DISTINCT", "UPDATE")) Then Continue For
                Dim seleccion As Integer = If(s(i - 1).Es("SELECT"), i - 1, i - 2)
                Dim n As String
                Dim ultimo As Integer
                If s(i + 1).Texto = "(" Then
                    n = s(i + 2).Texto
                    ultimo = i + 3
                Else
                    n = s(i + 1).Texto
                    ultimo = i + 1
                End If
                Borrar(s, i, ultimo)
                Dim fin As Integer = s.Count
                Dim nivel As Integer = 0
                For j As Integer = ultimo + 1 To s.Count - 1
                    If s(j).Texto = "(" Then nivel += 1
                    If s(j).Texto = ")" Then
                        If nivel = 0 Then
                            fin = j
                            Exit For
                        End If
                        nivel -= 1
                    End If
                    If s(j).Texto = ";" AndAlso nivel = 0 Then
                        fin = j
                        Exit For
                    End If
                Next
                Dim limite As String = " LIMIT " & n
                If fin < s.Count AndAlso s(fin).Texto = ")" AndAlso seleccion >= 2 AndAlso s(seleccion - 1).Texto = "(" AndAlso s(seleccion - 2).Es("IN") Then
                    s(seleccion - 1).Despues &= "SELECT * FROM ("
                    limite &= ") AS top_n"
                End If
                If fin < s.Count Then
                    s(fin).Antes = limite & s(fin).Antes
                Else
                    s(s.Count - 1).Despues &= limite
                End If
            Next
        End Sub

    End Module

End Namespace
