Imports System.Windows.Forms
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices

Imports System.Math

' Prefixes   StaticStat SubStat FuncStat   ObjectStat Coll ClassStat 
''' <summary>
''' Build-wide switches and the demo-limit notice.
''' </summary>
Public Module AppBuildStat
   ' DO NOT CHANGE THIS ONE TO TRUE!  
   Public Const IsDemo = False

   Public Const IsLock = False  ' Display the App Lock but not the demo popup.
   Public Const DemTol As Short = 85  ' New limit on demo number of objects 

   ''' <summary>
   ''' LimCnt defaults to 25 and DemTol is not used here, so callers wanting another limit must pass
   ''' it explicitly.
   ''' </summary>
   Public Sub DemoMessage(Optional LimCnt As Integer = 25)
      MsgBox("" & vbCr & _
"Welcome to the BELSARO Demo" & vbCr & _
vbCr & _
"This demo is designed to work only in drawings" & vbCr & _
"that contain less than " & LimCnt.ToString & " objects.  Please open" & vbCr & _
"or create a a drawing containing fewer objects." & vbCr & _
vbCr & _
"The purchased version does not have this limitation." & vbCr & _
"Northwind Website: http://www.northwind.example" & vbCr & _
vbCr,
             MsgBoxStyle.Information, _
             "BELSARO Demo")
      DoEvents()
   End Sub

End Module
