namespace AxEWDRAWLib
{
    public partial class AxEWdraw : System.Windows.Forms.AxHost
    {
        // The members the programs call, in the same guarded form as AxEWdraw.cs: each throws
        // InvalidActiveXStateException while there is no control behind the wrapper, and hands the
        // call on unchanged otherwise.
        public virtual int ToDrawPolyLine()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawPolyLine", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ToDrawPolyLine();
            return retVal;
        }
        public virtual int ToDrawCircle()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawCircle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ToDrawCircle();
            return retVal;
        }
        public virtual int ToDrawArc()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawArc", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ToDrawArc();
            return retVal;
        }
        public virtual int ToDrawRectang()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawRectang", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ToDrawRectang();
            return retVal;
        }
        public virtual int ToDrawOffset()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawOffset", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ToDrawOffset();
            return retVal;
        }
        public virtual int ToDrawLine()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawLine", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ToDrawLine();
            return retVal;
        }
        public virtual void ToDrawFillet()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawFillet", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawFillet();
        }
        public virtual void ToDrawExtend()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawExtend", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawExtend();
        }
        public virtual void ToDrawTrim()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawTrim", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawTrim();
        }
        public virtual void ToDrawMove()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawMove", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawMove();
        }
        public virtual void ToDrawCopy()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawCopy", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawCopy();
        }
        public virtual void ToDrawScale()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawScale", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawScale();
        }
        public virtual void ToDrawPan()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawPan", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawPan();
        }
        public virtual void ToDrawZoomAll()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawZoomAll", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawZoomAll();
        }
        public virtual void ToDrawZoomWindow()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawZoomWindow", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawZoomWindow();
        }
        public virtual void ToDrawOrbit()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawOrbit", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawOrbit();
        }
        public virtual void Undo()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Undo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Undo();
        }
        public virtual void Redo()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Redo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Redo();
        }
        public virtual void SetViewCondition(int view)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetViewCondition", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetViewCondition(view);
        }
        public virtual void SetTrimTolerance(double tolerance)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetTrimTolerance", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTrimTolerance(tolerance);
        }
        public virtual bool SaveEwd(string file)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveEwd", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveEwd(file);
            return retVal;
        }
        public virtual bool OpenEwd(string file)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenEwd", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.OpenEwd(file);
            return retVal;
        }
        public virtual void DeleteAll()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteAll", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DeleteAll();
        }
        public virtual int GetEntSize()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetEntSize();
            return retVal;
        }
        public virtual int GetEntID(int index)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntID", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetEntID(index);
            return retVal;
        }
        public virtual string GetEntLayer(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntLayer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEntLayer(ent);
            return retVal;
        }
        public virtual int GetEntType(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntType", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetEntType(ent);
            return retVal;
        }
        public virtual bool GetEntBoundingBox(int ent, ref double minX, ref double minY, ref double minZ, ref double maxX, ref double maxY, ref double maxZ)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntBoundingBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetEntBoundingBox(ent, ref minX, ref minY, ref minZ, ref maxX, ref maxY, ref maxZ);
            return retVal;
        }
        public virtual string GetEntityUserData(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntityUserData", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEntityUserData(ent);
            return retVal;
        }
        public virtual void SetEntityUserData(int ent, string data)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetEntityUserData", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetEntityUserData(ent, data);
        }
        public virtual void SetCurLayer(string layer)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetCurLayer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetCurLayer(layer);
        }
        public virtual bool AddLayer(string name, int color, int lineType, int lineWidth, bool isVisible)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddLayer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddLayer(name, color, lineType, lineWidth, isVisible);
            return retVal;
        }
        public virtual int GetLayerSize()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetLayerSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetLayerSize();
            return retVal;
        }
        public virtual string GetLayerName(int index)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetLayerName", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetLayerName(index);
            return retVal;
        }
        public virtual void SetLayerColor(string layer, int color)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetLayerColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetLayerColor(layer, color);
        }
        public virtual int Offset(double dist, int ent, object pickPt)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Offset", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.Offset(dist, ent, pickPt);
            return retVal;
        }
        public virtual int GetPolyLineSegmentSize(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPolyLineSegmentSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetPolyLineSegmentSize(ent);
            return retVal;
        }
        public virtual bool GetPolyLineSegment(int ent, int index, ref double spX, ref double spY, ref double spZ, ref double epX, ref double epY, ref double epZ, ref double vX, ref double vY, ref double vZ, ref bool isArc)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPolyLineSegment", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetPolyLineSegment(ent, index, ref spX, ref spY, ref spZ, ref epX, ref epY, ref epZ, ref vX, ref vY, ref vZ, ref isArc);
            return retVal;
        }
        public virtual bool GetCircle(int ent, ref double cX, ref double cY, ref double cZ, ref double radius, ref double nX, ref double nY, ref double nZ)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetCircle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetCircle(ent, ref cX, ref cY, ref cZ, ref radius, ref nX, ref nY, ref nZ);
            return retVal;
        }
        public virtual bool GetArc3P(int ent, ref double spX, ref double spY, ref double spZ, ref double midX, ref double midY, ref double midZ, ref double epX, ref double epY, ref double epZ)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetArc3P", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetArc3P(ent, ref spX, ref spY, ref spZ, ref midX, ref midY, ref midZ, ref epX, ref epY, ref epZ);
            return retVal;
        }
        public virtual bool GetPointCoordinate(int ent, ref double x, ref double y, ref double z)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPointCoordinate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetPointCoordinate(ent, ref x, ref y, ref z);
            return retVal;
        }
        public virtual void AddOne3DVertex(double x, double y, double z)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddOne3DVertex", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AddOne3DVertex(x, y, z);
        }
        public virtual int PolyLine3D(bool isClosed)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PolyLine3D", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.PolyLine3D(isClosed);
            return retVal;
        }
        public virtual void Clear3DPtBuf()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Clear3DPtBuf", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Clear3DPtBuf();
        }
        public virtual int Copy(int ent, object fromPt, object toPt)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Copy", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.Copy(ent, fromPt, toPt);
            return retVal;
        }
        public virtual int MoveTo(int ent, object fromPt, object toPt)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MoveTo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.MoveTo(ent, fromPt, toPt);
            return retVal;
        }
        public virtual bool Stretch(int ent, object winPt1, object winPt2, object basePt, object toPt)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Stretch", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.Stretch(ent, winPt1, winPt2, basePt, toPt);
            return retVal;
        }
        public virtual bool Delete(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Delete", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.Delete(ent);
            return retVal;
        }
        public virtual int Point(object pt)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Point", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.Point(pt);
            return retVal;
        }
        public virtual void SetPointStyle(int style, int size, int sizeMode)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetPointStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetPointStyle(style, size, sizeMode);
        }
        public virtual void RedisplayEntity(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RedisplayEntity", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RedisplayEntity(ent);
        }
        public virtual bool AddOrRemoveSelect(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddOrRemoveSelect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddOrRemoveSelect(ent);
            return retVal;
        }
        public virtual bool IsSelected(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsSelected", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.IsSelected(ent);
            return retVal;
        }
        public virtual int GetSelectEntSize()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSelectEntSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetSelectEntSize();
            return retVal;
        }
        public virtual int GetSelectEnt(int index)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSelectEnt", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetSelectEnt(index);
            return retVal;
        }
        public virtual void SetSelectionColor(int color)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetSelectionColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetSelectionColor(color);
        }
        public virtual void CancelCommand()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CancelCommand", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CancelCommand();
        }
        public virtual bool SaveViewToBMP(string file, int width, int height, int backColor)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveViewToBMP", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveViewToBMP(file, width, height, backColor);
            return retVal;
        }
        public virtual int RGBToIndex(int r, int g, int b)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RGBToIndex", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.RGBToIndex(r, g, b);
            return retVal;
        }
        public virtual void SendCommandStr(string command)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SendCommandStr", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SendCommandStr(command);
        }
    }
}
