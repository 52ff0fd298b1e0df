''' <summary>
''' Zero-based character positions in the style number, after the model prefix: CT is character 11,
''' the LCD (HMI) option 12, generator protection 13, auto-sync 14 and so on (Domain.vb reads those).
''' </summary>
Friend Module StyleNumberPositions
    Friend Const HMI As Integer = 12
End Module

''' <summary>
''' The LCD (HMI) option characters of the style number (IDGC2020HD.DGC_2020HD_Style LCD_N, _T, _R, _P):
''' T is the Ethernet touch screen, R the DIN-rail unit without a front screen, P the rear-mounted
''' (remote) screen.
''' </summary>
Friend Module HMITouchScreenValues
    Friend Const EthernetTouchScreen As Char = "T"c
    Friend Const NoHMI As Char = "R"c
    Friend Const RemoteHMI As Char = "P"c
End Module
