Partial Class FormApp
    Inherits System.Windows.Forms.Form

    Friend WithEvents C1CommandLink158 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdTabs As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink194 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdSocial As C1.Win.C1Command.C1Command
    Friend WithEvents ribFormApp As Elegant.Ui.Ribbon
    Friend WithEvents pageTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents formFrameSkinner As Elegant.Ui.FormFrameSkinner
    Friend WithEvents webTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents selectTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents toolTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents accueilTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents helpTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents ribNavBarObjets As Elegant.Ui.GroupedNavigationBar
    Friend WithEvents NavigationBarGroupCommon As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainerCommon As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents NavigationBarGroupLayout As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainerLayout As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents NavigationBarGroupSocial As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainerSocial As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents NavigationBarGroupMultimedia As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainerMultimedia As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents NavigationBarGroupData As Elegant.Ui.NavigationBarGroup
    Friend WithEvents NavigationBarGroupItemsContainerData As Elegant.Ui.NavigationBarGroupItemsContainer
    Friend WithEvents ribObjText As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjImage As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjButton As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjMenu As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjPanel As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjBox As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjLine As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjIFrame As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjAccordion As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjTabCtl As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjBlog As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjMessage As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjGallery As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjVideo As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjSound As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjFlash As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjGoogleMap As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjWeb As Elegant.Ui.NavigationBarItem
End Class
