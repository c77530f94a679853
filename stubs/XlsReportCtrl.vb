' 代替（スタブ）: 市販の Excel 帳票コントロール VBReport.XlsReportCtrl.XlsReportCtrl の代わり。
' DGV2EXCEL3 が呼ぶメンバーだけを NPOI で実装する。テンプレートの .xls を開き、ページごとに
' テンプレートのシートを複製して値を書き、TempPath（空ならシステムの一時フォルダ）に保存して、
' プレビューとしてデスクトップの既定のビューアで開く（xdg-open）。
Namespace VBReport.XlsReportCtrl
    Public Enum xlCtrlMode
        xlVisible
        xlInvisible
    End Enum

    Public Class XlsReportCtrl
        Inherits System.Windows.Forms.Control

        Private mCtrlMode As xlCtrlMode
        Private objBook As HSSFWorkbook
        Private objSheet As ISheet
        Private strTemplate As String
        Private intTemplateSheet As Integer
        Private intPage As Integer

        ''' <summary>xlInvisible: 実行時には表示しない</summary>
        Public Property CtrlMode As xlCtrlMode
            Get
                Return mCtrlMode
            End Get
            Set(ByVal value As xlCtrlMode)
                mCtrlMode = value
                Me.Visible = (value <> xlCtrlMode.xlInvisible)
            End Set
        End Property

        ''' <summary>帳票を保存するフォルダ（空はシステムの一時フォルダ）</summary>
        Public Property TempPath As String = ""

        ''' <summary>印刷先プリンタ名（空は既定のプリンタ）。プレビューだけのこの代替では使わない。</summary>
        Public Property PrinterName As String = ""

        ''' <summary>テンプレートを開く</summary>
        Public Sub Start(ByVal strFileName As String, ByVal strSheetName As String)
            Using fs As New System.IO.FileStream(strFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                objBook = New HSSFWorkbook(fs)
            End Using
            strTemplate = strFileName
            intTemplateSheet = objBook.GetSheetIndex(strSheetName)
            If intTemplateSheet < 0 Then Throw New ArgumentException("シートがありません: " & strSheetName)
            intPage = 0
        End Sub

        ''' <summary>テンプレートのシートを複製して新しいページにする</summary>
        Public Sub Page()
            Dim strName As String = objBook.GetSheetName(intTemplateSheet)
            intPage += 1
            objSheet = objBook.CloneSheet(intTemplateSheet)
            objBook.SetSheetName(objBook.GetSheetIndex(objSheet), strName & "(" & intPage & ")")
        End Sub

        ''' <summary>現在のページの A1 形式のセルに値を書く</summary>
        Public Sub Cell(ByVal strAddress As String, ByVal strValue As String)
            Dim objRef As New NPOI.SS.Util.CellReference(strAddress)
            Dim objRow As IRow = If(objSheet.GetRow(objRef.Row), objSheet.CreateRow(objRef.Row))
            Dim objCell As ICell = If(objRow.GetCell(objRef.Col), objRow.CreateCell(objRef.Col))
            objCell.SetCellValue(strValue)
        End Sub

        ''' <summary>テンプレートのシートを除いて保存し、既定のビューアで開く。保存したファイル名を返す。</summary>
        Public Function Preview() As String
            Dim strFolder As String = If(TempPath = "", System.IO.Path.GetTempPath(), TempPath)
            Dim strFile As String = System.IO.Path.Combine(strFolder, System.IO.Path.GetFileNameWithoutExtension(strTemplate) &
                                                           "_" & Date.Now.ToString("yyyyMMddHHmmssfff") & ".xls")
            objBook.RemoveSheetAt(intTemplateSheet)
            Using fs As New System.IO.FileStream(strFile, System.IO.FileMode.Create)
                objBook.Write(fs)
            End Using
            objBook = Nothing
            System.Diagnostics.Process.Start("xdg-open", """" & strFile & """")
            Return strFile
        End Function
    End Class
End Namespace
