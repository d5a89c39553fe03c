' Stand-in for the selection filters of AutoCAD (acdbmgd.dll side): how an entity is matched
' against a SelectionFilter's typed values, and AutoCAD's wildcard patterns. The editor's
' SelectAll and GetSelection (accoremgd) use this module.

Imports System.Text.RegularExpressions

Namespace Autodesk.AutoCAD.DatabaseServices

    Friend Module SelectionMatch

        ''' <summary>
        ''' True when the entity meets every condition of the filter (all are ANDed; a filter of
        ''' Nothing or empty matches everything). Codes: 0 DXF name, 2 block name of an insert,
        ''' 8 layer, 1001 has xdata of that application. Values are AutoCAD wildcard patterns,
        ''' compared ignoring case. Other codes do not match.
        ''' </summary>
        Friend Function Matches(Ent As Entity, Fltr As TypedValue()) As Boolean
            If Fltr Is Nothing Then Return True
            For Each FltVal As TypedValue In Fltr
                Dim PatTxt As String = Convert.ToString(FltVal.Value, Globalization.CultureInfo.InvariantCulture)
                Select Case FltVal.TypeCode
                    Case 0
                        If Not WcMatch(DbNames.DxfOf(Ent.GetType()), PatTxt) Then Return False
                    Case 2
                        Dim BlkRef As BlockReference = TryCast(Ent, BlockReference)
                        If BlkRef Is Nothing OrElse Not WcMatch(BlkRef.Name, PatTxt) Then Return False
                    Case 8
                        If Not WcMatch(Ent.Layer, PatTxt) Then Return False
                    Case 1001
                        If Not Ent.HasXdataFor(PatTxt) Then Return False
                    Case Else
                        Return False
                End Select
            Next
            Return True
        End Function

        ''' <summary>Ids of model space's entities that are not erased, in the order they were added.</summary>
        Friend Function ModelSpaceEntities(Dbs As Database) As List(Of ObjectId)
            Dim ModSpc As BlockTableRecord = DirectCast(Dbs.ModSpcId.Stb.Obj, BlockTableRecord)
            Return ModSpc.EntIds.Where(Function(i) Not i.IsErased).ToList()
        End Function

        Private ReadOnly PatCch As New Dictionary(Of String, Regex)

        ''' <summary>
        ''' AutoCAD's wcmatch, ignoring case: a comma separates alternatives; # a digit, @ a letter,
        ''' . a character that is neither, * any run, ? any character, ~ first: not, [...] one of,
        ''' [~...] none of, ` takes the next character literally.
        ''' </summary>
        Friend Function WcMatch(StrVal As String, PatTxt As String) As Boolean
            If PatTxt Is Nothing Then Return False
            Dim PatRgx As Regex = Nothing
            SyncLock PatCch
                If Not PatCch.TryGetValue(PatTxt, PatRgx) Then
                    PatRgx = New Regex(ToRegex(PatTxt), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
                    PatCch(PatTxt) = PatRgx
                End If
            End SyncLock
            Return PatRgx.IsMatch(If(StrVal, ""))
        End Function

        Private Function ToRegex(PatTxt As String) As String
            Dim AltLst As New List(Of String), CurAlt As New Text.StringBuilder, NegAlt As Boolean = False,
                ChrIdx As Integer = 0, AltSta As Boolean = True
            Dim EndAlt = Sub()
                             Dim AltRgx As String = "^" & CurAlt.ToString() & "$"
                             AltLst.Add(If(NegAlt, "(?!" & AltRgx & ")^.*$", AltRgx))
                             CurAlt.Clear() : NegAlt = False : AltSta = True
                         End Sub
            Do While ChrIdx < PatTxt.Length
                Dim CurChr As Char = PatTxt(ChrIdx)
                Select Case CurChr
                    Case "`"c
                        If ChrIdx + 1 < PatTxt.Length Then CurAlt.Append(Regex.Escape(PatTxt(ChrIdx + 1).ToString())) : ChrIdx += 1
                    Case ","c : EndAlt() : ChrIdx += 1 : Continue Do
                    Case "~"c
                        If AltSta Then NegAlt = True Else CurAlt.Append("~")
                    Case "#"c : CurAlt.Append("[0-9]")
                    Case "@"c : CurAlt.Append("[A-Za-z]")
                    Case "."c : CurAlt.Append("[^A-Za-z0-9]")
                    Case "*"c : CurAlt.Append(".*")
                    Case "?"c : CurAlt.Append(".")
                    Case "["c
                        Dim EndPos As Integer = PatTxt.IndexOf("]"c, ChrIdx + 1)
                        If EndPos < 0 Then
                            CurAlt.Append("\[")
                        Else
                            Dim SetTxt As String = PatTxt.Substring(ChrIdx + 1, EndPos - ChrIdx - 1), SetNeg As Boolean = SetTxt.StartsWith("~")
                            If SetNeg Then SetTxt = SetTxt.Substring(1)
                            CurAlt.Append("[" & If(SetNeg, "^", "") & SetTxt.Replace("\", "\\").Replace("^", "\^").Replace("[", "\[") & "]")
                            ChrIdx = EndPos
                        End If
                    Case Else : CurAlt.Append(Regex.Escape(CurChr.ToString()))
                End Select
                AltSta = False
                ChrIdx += 1
            Loop
            EndAlt()
            Return String.Join("|", AltLst.Select(Function(a) "(?:" & a & ")"))
        End Function

    End Module

End Namespace
