Imports Autodesk.AutoCAD.DatabaseServices

Imports System.Runtime.CompilerServices

''' <summary>
''' The entity members, called as SupExtEntity.X, unqualified or on the entity itself (XdataGet and
''' XdataSet stand in AppConsSupp.vb).
''' </summary>
Partial Public Module AppConsSupp

    ''' <summary>
    ''' The measures and the text of an entity by name: "Area", "Length", "Measurement",
    ''' "Perimeter" and "TextString", each the value of the entity's property of that name (an
    ''' MText's TextString is its plain text). A property the entity doesn't have, or can't give,
    ''' is "".
    ''' </summary>
    <Extension()>
    Public Function Properties(PrcEnt As Entity) As Dictionary(Of String, String)
        Dim RtnDic As New Dictionary(Of String, String)

        For Each PrpNam As String In {"Area", "Length", "Measurement", "Perimeter", "TextString"}
            Dim PrpVal As String = ""
            Try
                Dim PrpInf As Reflection.PropertyInfo = PrcEnt.GetType.GetProperty(PrpNam)
                If PrpInf IsNot Nothing Then
                    PrpVal = CStr(PrpInf.GetValue(PrcEnt, Nothing))
                ElseIf PrpNam = "TextString" AndAlso TypeOf PrcEnt Is MText Then
                    PrpVal = CType(PrcEnt, MText).Text
                End If
            Catch ExcSub1 As Exception
                ' Some measures throw for some shapes, e.g. the area of an open curve.
                PrpVal = ""
            End Try
            RtnDic.Add(PrpNam, PrpVal)
        Next
        Return RtnDic
    End Function

    ''' <summary>
    ''' Replaces the contents of an MText held as an Entity (see SetContents: RTF is taken as RTF,
    ''' and an empty text leaves the contents as they are).
    ''' </summary>
    Public Sub SetText(MtxEnt As Entity, NewTxt As String)
        SetContents(CType(MtxEnt, MText), NewTxt)
    End Sub

    ''' <summary>
    ''' Marks a changed entity, open for write, to be drawn again.
    ''' </summary>
    Public Sub Update(PrcEnt As Entity)
        PrcEnt.RecordGraphicsModified(True)
    End Sub

End Module
