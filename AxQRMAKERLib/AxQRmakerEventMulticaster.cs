/*
 * Implements the _DQRmakerEvents interface on an object that keeps the AxQRmaker instance given at
 * construction.
 */
namespace AxQRMAKERLib {
    
    
    /// <summary>
    /// With no generated class interface, COM clients reach this object only through its
    /// implemented interfaces.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxQRmakerEventMulticaster : global::QRMAKERLib._DQRmakerEvents {
        
        private AxQRmaker parent;
        
        public AxQRmakerEventMulticaster(AxQRmaker parent) {
            this.parent = parent;
        }
    }
}
