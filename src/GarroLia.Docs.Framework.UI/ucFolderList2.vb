Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList

''' <summary>
''' Declares no constructor, so the designer half's InitializeComponent builds the bars and folder
''' list.
''' </summary>
Public Class ucFolderList2

End Class
