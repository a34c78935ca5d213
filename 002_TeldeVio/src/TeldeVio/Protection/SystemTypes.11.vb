Namespace TeldeVio.Protection
    Partial Public Module SystemTypes

        'This are specific boom pairs that are being used in rated level.
        Public Enum ESpecialBooms
            ''' <summary>
            ''' Values are pinned at 5 to 8, so the default value 0 names no member.
            ''' </summary>
            QH = 5
            MEWPVerticalLinkage = 6
            MEWPBasket = 7
            MEWPManHeight = 8
        End Enum
    End Module
End Namespace
