''' <summary>
''' Character positions in the style number (zero-based index of the n-th character). Position9 is
''' the ninth character, the one Domain.ApplicationOption returns (IPCS_250.StyleNumberPart.Listing).
''' </summary>
Friend Module StyleNumberPositions
    Friend Const Position9 As Integer = IPCS_250.StyleNumberPart.Listing
End Module
