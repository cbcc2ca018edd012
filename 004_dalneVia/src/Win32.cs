using System;
using System.Runtime.InteropServices;

namespace dalneVia {
  internal class Win32 {
    // a logical OR of these values specifies which buttons and keys are down
    [Flags]
    internal enum MkButton {
      MkLButton = 0x0001,  // The left mouse button is down. 
      MkRButton = 0x0002,  // The right mouse button is down. 
      MkShift   = 0x0004,  // The SHIFT key is down. 
      MkControl = 0x0008,  // The CTRL key is down. 
      MkMButton = 0x0010   // The middle mouse button is down. 
    }

    internal enum WM_MSG : int {
      WM_LBUTTONDOWN = 0x0201,
      WM_LBUTTONUP = 0x0202,

      WM_PAINT = 0x0F,
      WM_PRINT = 0x0317,
      WM_PRINTCLIENT = 0x0318,

      WM_KEYDOWN = 0X100,
      /// <summary>
      /// This is a virtual key code, not a window message, so its value can repeat a message
      /// number.
      /// </summary>
      VK_SHIFT   = 0x010
    }

    // Win32 Structures
    internal struct RECT
    {
      public int Left;
      public int Top;
      public int Right;
      public int Bottom;
    }


    // Win32 DLL's and Functions
    [DllImport("User32.dll")]
    internal static extern int	SendMessage (
      IntPtr  hwnd,                    // handle to destination window
      short wMsg,                      // message out of an enumeration of all the window messages
      IntPtr  wParam,                      // first message parameter
      IntPtr  lParam                       // second message parameter
      );

    /// <summary>
    /// The rectangles are passed by reference and must stay valid for the call; with SetLastError
    /// the failure code can be read through Marshal.GetLastWin32Error.
    /// </summary>
    [DllImport("User32.dll", ExactSpelling=true, SetLastError=true)]
    internal static extern Bool ScrollWindow(
      IntPtr hWnd, int xDelta, int yDelta, 
      ref RECT rct, 
      ref RECT clipRct);

    /// <summary>
    /// Gives the Win32 BOOL result a name: zero means failure and any other value means success.
    /// </summary>
    public enum Bool {
      False = 0,
      True,
    }

		/// <summary>
		/// Copies pixels between two device contexts, which both have to be valid for the whole
		/// call.
		/// </summary>
		[DllImport("gdi32.dll", ExactSpelling=true, SetLastError=true)]
		internal static extern Bool BitBlt(
			IntPtr dcDest,    // handle to destination device context
			int nXDest,       // x-coordinate of destination rectangle's upper-left corner
			int nYDest,       // y-coordinate of destination rectangle's upper-left corner
			int nWidth,       // width of destination rectangle
			int nHeight,      // height of destination rectangle
			IntPtr dcSource,  // handle to source device context
			int nXSrc,        // x-coordinate of source rectangle's upper-left corner
			int nYSrc,        // y-coordinate of source rectangle's upper-left corner
			TernaryRasterOperations dwRop   // raster operation code
			);

		internal enum TernaryRasterOperations {
			SRCCOPY = 0x00CC0020,    /* dest = source                   */
				SRCPAINT = 0x00EE0086,    /* dest = source OR dest           */
				SRCAND = 0x008800C6,    /* dest = source AND dest          */
				SRCINVERT = 0x00660046,    /* dest = source XOR dest          */
				SRCERASE = 0x00440328,    /* dest = source AND (NOT dest )   */
				NOTSRCCOPY = 0x00330008,    /* dest = (NOT source)             */
				NOTSRCERASE = 0x001100A6,    /* dest = (NOT src) AND (NOT dest) */
				MERGECOPY = 0x00C000CA,    /* dest = (source AND pattern)     */
				MERGEPAINT = 0x00BB0226,    /* dest = (NOT source) OR dest     */
				PATCOPY = 0x00F00021,    /* dest = pattern                  */
				PATPAINT = 0x00FB0A09,    /* dest = DPSnoo                   */
				PATINVERT = 0x005A0049,    /* dest = pattern XOR dest         */
				DSTINVERT = 0x00550009,    /* dest = (NOT dest)               */
				BLACKNESS = 0x00000042,    /* dest = BLACK                    */
				WHITENESS = 0x00FF0062, /* dest = WHITE                    */
		}

		/// <summary>
		/// Each device context got from GetDC has to be handed back with ReleaseDC on the same
		/// window handle, or device contexts run short.
		/// </summary>
		[DllImport("user32")]
		internal static extern IntPtr GetDC(
			IntPtr hwnd
			);

		[DllImport("user32")]
		internal static extern int ReleaseDC(
			IntPtr hwnd,  // handle to window
			IntPtr hdc  // handle to device context
			);

    /// <summary>
    /// The field order and sizes have to match the native LOGFONT exactly, because marshalling is
    /// sequential.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, CharSet=CharSet.Auto)]
    internal class LOGFONT {
      internal int		lfHeight = 0;
      internal int		lfWidth = 0;
      internal int		lfEscapement = 0;
      internal int		lfOrientation = 0;
      internal int		lfWeight = 0;
      internal byte		lfItalic = 0;
      internal byte		lfUnderline = 0;
      internal byte		lfStrikeOut = 0;
      internal byte		lfCharSet = 0;
      internal byte		lfOutPrecision = 0;
      internal byte		lfClipPrecision = 0;
      internal byte		lfQuality = 0;
      internal byte		lfPitchAndFamily = 0;
      /// <summary>
      /// The face name is a fixed buffer of 32 characters, including the terminator, so longer
      /// names are cut short.
      /// </summary>
      [MarshalAs(UnmanagedType.ByValTStr, SizeConst=32)]
      internal String	lfFaceName = "";
    }

    /// <summary>
    /// Packs two 16-bit words into a message parameter; LoWord is masked so a negative value cannot
    /// spill into the high word. Example: MakeLong(3, 2) gives 0x00020003.
    /// </summary>
    internal static int MakeLong(int LoWord, int HiWord) {
      return ((HiWord << 16) | (LoWord & 0xFFFF));
    }
  }
}
