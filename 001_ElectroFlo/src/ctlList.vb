''' <summary>
''' A list box. The capacity names how many rows a list shows before it scrolls, the value the
''' panels pass to User.RefreshListboxDict/RefreshListboxList as maxItemsDisplayed.
''' </summary>
Public Class ctlList

    Public Enum ctlListCapacityEnum As Byte
        FewItems = 10
        ManyItems = 40
    End Enum

End Class
