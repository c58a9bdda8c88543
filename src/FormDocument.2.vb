Option Explicit On

Imports Elegant.Ui
Imports C1.Win.C1Command
Imports System.Web
Imports LMCommon
Imports WebKit
Imports LMImg.LMImgTools
Imports LMSnd.LMSndTools
Imports LMFlv.LMFlvTools
Imports LMFTP.LMFTPTools
Imports LMTabCtl.TabCtlTools
Imports LMPanel.PanelTools
Imports LMDiaporama.DiaporamaTools
Imports LMAccordion.AccordionTools
Imports Elegant
Imports LMWebCreatorPageRes10
Imports System.Globalization.CultureInfo
Imports LMTypes
Imports LMGlobalVars
Imports LMWebCreatorTxtRes10
Imports LMProtocoleRes10
Imports System.Web.HttpUtility

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

End Class
