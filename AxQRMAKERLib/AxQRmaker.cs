namespace AxQRMAKERLib {
    
    
    /// <summary>
    /// Control wrapper of the QRmaker ActiveX control. Nothing creates ActiveX controls on this
    /// platform, so the wrapper creates the QRmaker stand-in itself.
    /// </summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{0d300fc3-b2ea-11d1-8d3b-444553540000}")]
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    public class AxQRmaker : System.Windows.Forms.AxHost {
        
        private global::QRMAKERLib._DQRmaker ocx;
        
        public AxQRmaker() : 
                base("0d300fc3-b2ea-11d1-8d3b-444553540000") {
            this.ocx = new global::QRmakerStandIn.QRmakerControl();
        }
        
        public virtual global::QRMAKERLib.enumModelNo ModelNo {
            get { return this.ocx.ModelNo; }
            set { this.ocx.ModelNo = value; }
        }
        
        public virtual short CellPitch {
            get { return this.ocx.CellPitch; }
            set { this.ocx.CellPitch = value; }
        }
        
        public virtual short CellUnit {
            get { return this.ocx.CellUnit; }
            set { this.ocx.CellUnit = value; }
        }
        
        public virtual short QuietZone {
            get { return this.ocx.QuietZone; }
            set { this.ocx.QuietZone = value; }
        }
        
        public virtual object InputDataB {
            get { return this.ocx.InputDataB; }
            set { this.ocx.InputDataB = value; }
        }
        
        public virtual System.Drawing.Image Picture {
            get {
                object picture = this.ocx.Picture;
                return picture as System.Drawing.Image ?? GetPictureFromIPicture(picture);
            }
        }
        
        /// <summary>
        /// The control draws nothing of its own here, and no ActiveX window can be made: it gets
        /// no window handle.
        /// </summary>
        protected override void CreateHandle() {
        }
        
        /// <summary>
        /// The control has no mnemonic: a character typed on the form is never its own.
        /// </summary>
        protected override bool ProcessMnemonic(char charCode) {
            return false;
        }
        
        public override void Refresh() {
            this.ocx.Refresh();
        }
    }
}
