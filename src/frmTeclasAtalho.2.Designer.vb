Partial Class frmTeclasAtalho
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnItens As System.Windows.Forms.Panel
    Friend WithEvents cmd1A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd13A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd12A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd11A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd10A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd9A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd8A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd7A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd6A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd5A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd4A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd3A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd2A As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd13B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd12B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd11B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd10B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd9B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd8B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd7B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd6B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd5B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd4B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd3B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd2B As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd1B As Namtuk.MyCommandButtonNET
    Friend WithEvents lblTitulo As Windows.Forms.Label
End Class
