Partial Class TaxMode
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnBackFromTaxForms As CButtonLib.CButton

    Friend WithEvents btnForm6251 As CButtonLib.CButton
    Friend WithEvents btnForm1040D As CButtonLib.CButton
    Friend WithEvents btnForm4972 As CButtonLib.CButton
    Friend WithEvents btnForm1040A As CButtonLib.CButton
    Friend WithEvents btnForm4952 As CButtonLib.CButton
    Friend WithEvents btnForm1040 As CButtonLib.CButton
    Friend WithEvents pnlTaxFormOptionsBackground As CButtonLib.CButton
    Friend WithEvents pnlCompareOptions As System.Windows.Forms.Panel
    Friend WithEvents btnDynamic As CButtonLib.CButton
    Friend WithEvents btnBackFromCompare As CButtonLib.CButton
    Friend WithEvents btnStatic As CButtonLib.CButton
    Friend WithEvents btnNormalComps As CButtonLib.CButton
    Friend WithEvents pnlCompareOptionsBackground As CButtonLib.CButton
    Friend WithEvents pnlHelpOptions As System.Windows.Forms.Panel
    Friend WithEvents btnBackFromHelp As CButtonLib.CButton
    Friend WithEvents btnAboutTaxMode As CButtonLib.CButton
    Friend WithEvents btnTaxComputations As CButtonLib.CButton
    Friend WithEvents btnUsingTaxMode As CButtonLib.CButton
    Friend WithEvents btnDataInputItems As CButtonLib.CButton
    Friend WithEvents btnOverview As CButtonLib.CButton
    Friend WithEvents pnlHelpOptionsBackground As CButtonLib.CButton
    Friend WithEvents btnFAQs As CButtonLib.CButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSettingsBackground As CButtonLib.CButton
    Friend WithEvents boxAutoUpdateOption As System.Windows.Forms.GroupBox
    Friend WithEvents btnAutoUpdateNo As CButtonLib.CButton
    Friend WithEvents btnAutoUpdateYes As CButtonLib.CButton
    Friend WithEvents boxTaxYear As System.Windows.Forms.GroupBox
    Friend WithEvents btnYear1 As CButtonLib.CButton
    Friend WithEvents btnYear2 As CButtonLib.CButton
    Friend WithEvents btnYear3 As CButtonLib.CButton
    Friend WithEvents btnQuickMode As CButtonLib.CButton
    Friend WithEvents btnFlexMode As CButtonLib.CButton
    Friend WithEvents btnFullMode As CButtonLib.CButton
    Friend WithEvents btnStartWithLastCase As CButtonLib.CButton
    Friend WithEvents btnStartWithNewCase As CButtonLib.CButton
    Friend WithEvents btnShowMenuNo As CButtonLib.CButton
    Friend WithEvents btnShowMenuYes As CButtonLib.CButton
    Friend WithEvents btnDefaultDisplayValues As CButtonLib.CButton
    Friend WithEvents btnDefaultDisplayChart As CButtonLib.CButton
    Friend WithEvents btnSizeSmall As CButtonLib.CButton
    Friend WithEvents btnSizeLarge As CButtonLib.CButton
    Friend WithEvents btnStartupLocationDM As CButtonLib.CButton
    Friend WithEvents btnStartupLocationNone As CButtonLib.CButton
    Friend WithEvents btnStartupLocationLastRun As CButtonLib.CButton
    Friend WithEvents btnTooltipOptionNo As CButtonLib.CButton
    Friend WithEvents btnTooltipOptionYes As CButtonLib.CButton
    Friend WithEvents btnStayOnTopYes As CButtonLib.CButton
    Friend WithEvents btnStayOnTopNo As CButtonLib.CButton
    Friend WithEvents btnSettingsOK As CButtonLib.CButton
    Friend WithEvents lineInSettings As System.Windows.Forms.Button
End Class
