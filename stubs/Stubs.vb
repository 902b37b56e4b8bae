' The assembly of stand-ins for outside components that can't be had here: the commercial grids,
' the PowerPacks shapes and VB6 printer, MSXML and the Windows DLL calls. See the README.
