/*
 * Exposes a hosted ActiveX drawing control to .NET callers, with one thin method per control
 * operation. Every method takes the same two steps: it checks that the ocx field is set and throws
 * AxHost.InvalidActiveXStateException, naming itself, when it is not. Otherwise it forwards its
 * arguments unchanged to the method of the same name on ocx and returns that call's result
 * untouched. The ocx field is the only state these methods share, so none of them works before it
 * is assigned. Ref parameters pass straight through, letting the control write its results into
 * the caller's variables. The integer handles, indexes and counts taken by the entity, sub-face,
 * outline and copy-edge methods are neither checked nor stored at this layer.
 */
namespace AxEWDRAWLib
{
    public partial class AxEWdraw : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// Virtual, like every wrapper here, so a subclass can intercept the call before it reaches
        /// the control. The bool comes straight from the control's DeactivateEnt for the entity
        /// handle ent.
        /// </summary>
        public virtual bool DeactivateEnt(int ent)
        {
            // Casting to object makes this a plain reference check that no user-defined equality
            // on the ocx type can affect. When ocx is unset the call stops here instead of failing
            // with a NullReferenceException on the forwarding line.
            if ((object)(this.ocx) == null)
            {
                // The first argument is the member name the exception reports, and the second
                // marks it as a method call rather than a property get or set. Renaming the method
                // therefore means updating this literal too.
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeactivateEnt", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The result is returned with no change or caching, so each call asks the control
            // again.
            bool retVal = this.ocx.DeactivateEnt(ent);
            return retVal;
        }
        /// <summary>
        /// Counterpart to DeactivateEnt, with the same guard and pass-through. These methods keep
        /// no record of which entities were switched, so only the control can answer that.
        /// </summary>
        public virtual bool ActivateEnt(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ActivateEnt", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.ActivateEnt(ent);
            return retVal;
        }
        /// <summary>
        /// Same guard-then-forward shape. ent is passed unchanged, so a stale or unknown handle
        /// reaches the control as it is, and the result is whatever the control reports.
        /// </summary>
        public virtual bool IsDisplayed(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsDisplayed", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.IsDisplayed(ent);
            return retVal;
        }
        /// <summary>
        /// Takes the same kind of entity handle as GetEntTexture below, and neither method looks
        /// the handle up or caches anything at this layer.
        /// </summary>
        public virtual bool IsHaveTexture(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsHaveTexture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.IsHaveTexture(ent);
            return retVal;
        }
        /// <summary>
        /// The string from the control is returned as it is. This layer does not replace a null or
        /// empty result with any default.
        /// </summary>
        public virtual string GetEntTexture(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntTexture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEntTexture(ent);
            return retVal;
        }
        /// <summary>
        /// Void wrapper: the flag is forwarded and nothing comes back, so the caller gets no
        /// confirmation here that the setting took effect.
        /// </summary>
        public virtual void DisableRectSelect(bool isDisable)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisableRectSelect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DisableRectSelect(isDisable);
        }
        /// <summary>
        /// rad is passed as an int with no range check, so zero or negative values reach the
        /// control unchanged.
        /// </summary>
        public virtual void SetScrRadOfOsnap(int rad)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetScrRadOfOsnap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetScrRadOfOsnap(rad);
        }
        /// <summary>
        /// The six doubles are forwarded in min-then-max order exactly as given. Nothing here swaps
        /// a pair whose min exceeds its max, so for minX = 10 and maxX = 0 the control sees 10 and
        /// 0.
        /// </summary>
        public virtual int GetMouseBoxFace(double minX, double minY, double minZ, double maxX, double maxY, double maxZ)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetMouseBoxFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetMouseBoxFace(minX, minY, minZ, maxX, maxY, maxZ);
            return retVal;
        }
        /// <summary>
        /// The flag goes only to the control; this wrapper does not store it, so it cannot be read
        /// back from here.
        /// </summary>
        public virtual void EnableExpDxfOnlyWire(bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableExpDxfOnlyWire", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EnableExpDxfOnlyWire(isOn);
        }
        /// <summary>
        /// The four ref doubles carry the caller's values into the call and receive whatever the
        /// control writes back. This layer does not reset them when the bool result is false, so
        /// check that result before trusting them.
        /// </summary>
        public virtual bool GetPlankLWAT(int ent, ref double length, ref double width, ref double area, ref double thickness)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPlankLWAT", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Passing by ref lets the control's writes reach the caller's variables directly, with
            // no intermediate copy made in this method.
            bool retVal = this.ocx.GetPlankLWAT(ent, ref length, ref width, ref area, ref thickness);
            return retVal;
        }
        /// <summary>
        /// Returns the control's string for ent unchanged; SetEntMaterial further down forwards the
        /// matching setter call.
        /// </summary>
        public virtual string GetEntMaterial(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetEntMaterial(ent);
            return retVal;
        }
        /// <summary>
        /// mx and my are filled in by the control. The four coordinates, rad and isclockwise are
        /// forwarded as they are, so any rad, including 0 or a negative value, reaches the control
        /// without a check here.
        /// </summary>
        public virtual void Get2DArcPtByTwoPtAndRad(double x1, double y1, double x2, double y2, double rad, bool isclockwise, ref double mx, ref double my)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Get2DArcPtByTwoPtAndRad", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Get2DArcPtByTwoPtAndRad(x1, y1, x2, y2, rad, isclockwise, ref mx, ref my);
        }
        /// <summary>
        /// These six colour values are doubles, while the material and light methods below take
        /// shorts. This layer converts neither, so each call must get values in the form its own
        /// control method expects.
        /// </summary>
        public virtual void SetGridOrgColor(bool isOn, double r1, double g1, double b1, double r2, double g2, double b2)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetGridOrgColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetGridOrgColor(isOn, r1, g1, b1, r2, g2, b2);
        }
        /// <summary>
        /// filename is forwarded without checking that the file exists, so the bool from the
        /// control is the only success signal.
        /// </summary>
        public virtual bool ChangeTextureFile(int ent, string filename)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ChangeTextureFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.ChangeTextureFile(ent, filename);
            return retVal;
        }
        /// <summary>
        /// Returns the control's int for ent. The sub-face accessors below take an fInx index, and
        /// this layer neither clamps that index nor relates it to this value.
        /// </summary>
        public virtual int GetEntSubFaces(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEntSubFaces", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetEntSubFaces(ent);
            return retVal;
        }
        /// <summary>
        /// fInx is forwarded unchanged; an index outside whatever range the control accepts is not
        /// caught here.
        /// </summary>
        public virtual int GetEdgesSizeOfSubFace(int fInx)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEdgesSizeOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetEdgesSizeOfSubFace(fInx);
            return retVal;
        }
        /// <summary>
        /// Has ten ref doubles for start, mid and end coordinates plus an int enttype, all written
        /// by the control. No enttype values are defined at this layer, so any branching on enttype
        /// must rely on the control's own meanings.
        /// </summary>
        public virtual bool GetEdgesOfSubFace(int fInx, int eInx, ref double spX, ref double spY, ref double spZ, ref double midX, ref double midY, ref double midZ, ref double epX, ref double epY, ref double epZ, ref int enttype)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEdgesOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // fInx and eInx are forwarded together without checking eInx against
            // GetEdgesSizeOfSubFace for the same face.
            bool retVal = this.ocx.GetEdgesOfSubFace(fInx, eInx, ref spX, ref spY, ref spZ, ref midX, ref midY, ref midZ, ref epX, ref epY, ref epZ, ref enttype);
            return retVal;
        }
        /// <summary>
        /// Has the same count shape as GetEdgesSizeOfSubFace, but counts a different list for the
        /// same fInx.
        /// </summary>
        public virtual int GetPtsSizeOfSubFace(int fInx)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPtsSizeOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetPtsSizeOfSubFace(fInx);
            return retVal;
        }
        /// <summary>
        /// pInx goes to the control unchanged. x, y and z are overwritten by the control, and when
        /// the bool is false this layer leaves whatever they then hold.
        /// </summary>
        public virtual bool GetPtsOfSubFace(int fInx, int pInx, ref double x, ref double y, ref double z)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetPtsOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetPtsOfSubFace(fInx, pInx, ref x, ref y, ref z);
            return retVal;
        }
        /// <summary>
        /// Returns the control's count for this face's normalize list; the value is not cached, so
        /// calling again re-queries the control.
        /// </summary>
        public virtual int GetNormalizeSizeOfSubFace(int fInx)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetNormalizeSizeOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetNormalizeSizeOfSubFace(fInx);
            return retVal;
        }
        /// <summary>
        /// Pairs an fInx with an nInx and receives three doubles by ref; neither index is
        /// range-checked before forwarding.
        /// </summary>
        public virtual bool GetNormalizeOfSubFace(int fInx, int nInx, ref double x, ref double y, ref double z)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetNormalizeOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetNormalizeOfSubFace(fInx, nInx, ref x, ref y, ref z);
            return retVal;
        }
        /// <summary>
        /// Returns the control's count for the face's UV list without interpreting it.
        /// </summary>
        public virtual int GetUVSizeOfSubFace(int fInx)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetUVSizeOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetUVSizeOfSubFace(fInx);
            return retVal;
        }
        /// <summary>
        /// u and v are written by the control; uvInx is forwarded unchanged.
        /// </summary>
        public virtual bool GetUVOfSubFace(int fInx, int uvInx, ref double u, ref double v)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetUVOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetUVOfSubFace(fInx, uvInx, ref u, ref v);
            return retVal;
        }
        /// <summary>
        /// Returns the control's triangle count for fInx, again with no caching at this layer.
        /// </summary>
        public virtual int GetTriSizeOfSubFace(int fInx)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetTriSizeOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetTriSizeOfSubFace(fInx);
            return retVal;
        }
        /// <summary>
        /// index1 to index3 receive ints from the control. This layer does not check them against
        /// GetPtsSizeOfSubFace, so any cross-check between triangle indexes and point counts is up
        /// to the caller.
        /// </summary>
        public virtual bool GetTriOfSubFace(int fInx, int tInx, ref int index1, ref int index2, ref int index3)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetTriOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetTriOfSubFace(fInx, tInx, ref index1, ref index2, ref index3);
            return retVal;
        }
        /// <summary>
        /// Forwards the flag only; no wheel handling takes place in this wrapper.
        /// </summary>
        public virtual void LockMouseWheel(bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LockMouseWheel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LockMouseWheel(isOn);
        }
        /// <summary>
        /// divNum is forwarded as given, so 0 or a negative count reaches the control unchanged,
        /// and the int result is returned without interpretation.
        /// </summary>
        public virtual int GetEdgeDividePtsOfSubFace(int fInx, int eInx, int divNum)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEdgeDividePtsOfSubFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetEdgeDividePtsOfSubFace(fInx, eInx, divNum);
            return retVal;
        }
        /// <summary>
        /// Takes no arguments and returns nothing. It only forwards to the control, so any effect
        /// on what the sub-face getters report is decided there.
        /// </summary>
        public virtual void ClearSubFaceBuffer()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ClearSubFaceBuffer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClearSubFaceBuffer();
        }
        /// <summary>
        /// posType is an int code forwarded without mapping or range check.
        /// </summary>
        public virtual void SetTriedronPosition(int posType)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetTriedronPosition", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTriedronPosition(posType);
        }
        /// <summary>
        /// dir is typed object, so this layer accepts any value, array or not, and leaves its shape
        /// to the control. The int result is returned as it is.
        /// </summary>
        public virtual int GetOutLineOfFaceByDir(int ent, object dir)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetOutLineOfFaceByDir", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetOutLineOfFaceByDir(ent, dir);
            return retVal;
        }
        /// <summary>
        /// Ten ref outputs, including isArc, are written by the control for the given index. index
        /// is not checked against the count from GetOutLineOfFaceByDir here.
        /// </summary>
        public virtual bool GetOutLineSegmentOfFace(int index, ref double spX, ref double spY, ref double spZ, ref double epX, ref double epY, ref double epZ, ref double vx, ref double vy, ref double vz, ref bool isArc)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetOutLineSegmentOfFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetOutLineSegmentOfFace(index, ref spX, ref spY, ref spZ, ref epX, ref epY, ref epZ, ref vx, ref vy, ref vz, ref isArc);
            return retVal;
        }
        /// <summary>
        /// The nine input doubles are forwarded in the order x, y, z, then sX, sY, sz, then ex, ey,
        /// ez, and the control writes ox, oy and oz. Swapping the groups at a call site changes the
        /// result without any error at this layer.
        /// </summary>
        public virtual void MovePoint(double x, double y, double z, double sX, double sY, double sz, double ex, double ey, double ez, ref double ox, ref double oy, ref double oz)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MovePoint", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MovePoint(x, y, z, sX, sY, sz, ex, ey, ez, ref ox, ref oy, ref oz);
        }
        /// <summary>
        /// Toggle forwarded to the control with no state kept here.
        /// </summary>
        public virtual void RightButtonOrbit(bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RightButtonOrbit", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RightButtonOrbit(isOn);
        }
        /// <summary>
        /// Toggle forwarded unchanged; this layer does not coordinate it with RightButtonOrbit or
        /// any other mode flag.
        /// </summary>
        public virtual void Enable3DSolidDrag(bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Enable3DSolidDrag", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Enable3DSolidDrag(isOn);
        }
        /// <summary>
        /// Returns the control's int and has no side effects in this layer. GetCopyEdgeIDBuffer
        /// takes an index that is not checked against this value.
        /// </summary>
        public virtual int CopyEdgesFrom3DSolid()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CopyEdgesFrom3DSolid", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.CopyEdgesFrom3DSolid();
            return retVal;
        }
        /// <summary>
        /// index goes to the control unchanged, and the int it returns is passed back without
        /// lookup.
        /// </summary>
        public virtual int GetCopyEdgeIDBuffer(int index)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetCopyEdgeIDBuffer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetCopyEdgeIDBuffer(index);
            return retVal;
        }
        /// <summary>
        /// The bool for ent comes from the control; this layer does no geometry of its own.
        /// </summary>
        public virtual bool IsFacePlanar(int ent)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsFacePlanar", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.IsFacePlanar(ent);
            return retVal;
        }
        /// <summary>
        /// Parameterless pass-through. Like every method here, it throws
        /// InvalidActiveXStateException rather than doing nothing when ocx is unset.
        /// </summary>
        public virtual void AboutBox()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        /// <summary>
        /// Eight values go to the control in one call, and nothing here validates transparency,
        /// repeat or scale ranges; for example, a scaleU of 0 is forwarded as it is.
        /// ToDrawTexFaceOfSolid below is a separate call that this method does not trigger.
        /// </summary>
        public virtual void SetTexFaceOfSolid(string file, double uorigin, double vorigin, double urepeat, double vrepeat, double scaleU, double scaleV, double transparency)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetTexFaceOfSolid", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTexFaceOfSolid(file, uorigin, vorigin, urepeat, vrepeat, scaleU, scaleV, transparency);
        }
        /// <summary>
        /// Takes no arguments and does not reuse or check the values passed to SetTexFaceOfSolid;
        /// those live, if anywhere, in the control.
        /// </summary>
        public virtual void ToDrawTexFaceOfSolid()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ToDrawTexFaceOfSolid", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ToDrawTexFaceOfSolid();
        }
        /// <summary>
        /// path is forwarded without normalisation or existence check, and the bool is the
        /// control's own success flag.
        /// </summary>
        public virtual bool SetTexLibPath(string path)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetTexLibPath", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetTexLibPath(path);
            return retVal;
        }
        /// <summary>
        /// Void and parameterless: a caller cannot tell from here how many textures, if any, were
        /// removed.
        /// </summary>
        public virtual void RemoveAllTex()
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemoveAllTex", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RemoveAllTex();
        }
        /// <summary>
        /// ang is passed unchanged; this layer does not convert between degrees and radians or wrap
        /// the value into any range.
        /// </summary>
        public virtual void SetTextureAngle(double ang)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetTextureAngle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTextureAngle(ang);
        }
        /// <summary>
        /// type is an int code forwarded without mapping.
        /// </summary>
        public virtual void SetDimAZIN(int type)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDimAZIN", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDimAZIN(type);
        }
        /// <summary>
        /// The flag is forwarded only; no key handling is done by this wrapper.
        /// </summary>
        public virtual void LockDelKey(bool islockdel)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LockDelKey", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LockDelKey(islockdel);
        }
        /// <summary>
        /// Void, unlike the bool-returning material calls below, so the caller gets no success flag
        /// for this assignment.
        /// </summary>
        public virtual void SetEntMaterial(int ent, string material)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetEntMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetEntMaterial(ent, material);
        }
        /// <summary>
        /// Void as well: a failed save is not reported through a return value here, whereas
        /// LoadMaterialLib below returns a bool.
        /// </summary>
        public virtual void SaveMaterialLib(string libname)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveMaterialLib", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SaveMaterialLib(libname);
        }
        /// <summary>
        /// libnam is forwarded unchanged; the bool is the only signal of whether the control
        /// accepted the load.
        /// </summary>
        public virtual bool LoadMaterialLib(string libnam)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadMaterialLib", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.LoadMaterialLib(libnam);
            return retVal;
        }
        /// <summary>
        /// Returns the control's bool; duplicate names are not screened at this layer, so the
        /// control's answer decides that case.
        /// </summary>
        public virtual bool AddMaterial(string material)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddMaterial(material);
            return retVal;
        }
        /// <summary>
        /// Same shape as AddMaterial; the name is forwarded without any lookup here.
        /// </summary>
        public virtual bool DeleteMaterial(string material)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DeleteMaterial(material);
            return retVal;
        }
        /// <summary>
        /// r, g and b are shorts forwarded without clamping, so a value such as 300 reaches the
        /// control as 300. The same holds for diffuseCoef, and for the ambient, specular and
        /// emissive setters below, which share this signature.
        /// </summary>
        public virtual bool SetDiffuseOfMaterial(string material, double diffuseCoef, short r, short g, short b, bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDiffuseOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDiffuseOfMaterial(material, diffuseCoef, r, g, b, isOn);
            return retVal;
        }
        /// <summary>
        /// Identical forwarding to SetDiffuseOfMaterial, with ambientCoef in the coefficient slot.
        /// </summary>
        public virtual bool SetAmbientOfMaterial(string material, double ambientCoef, short r, short g, short b, bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetAmbientOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetAmbientOfMaterial(material, ambientCoef, r, g, b, isOn);
            return retVal;
        }
        /// <summary>
        /// Identical forwarding with specularCoef; isOn is passed through as a separate switch and
        /// is not derived from the colour.
        /// </summary>
        public virtual bool SetSpecularOfMaterial(string material, double specularCoef, short r, short g, short b, bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetSpecularOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetSpecularOfMaterial(material, specularCoef, r, g, b, isOn);
            return retVal;
        }
        /// <summary>
        /// Identical forwarding with emissiveCoef; the bool result is the control's alone.
        /// </summary>
        public virtual bool SetEmissiveOfMaterial(string material, double emissiveCoef, short r, short g, short b, bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetEmissiveOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetEmissiveOfMaterial(material, emissiveCoef, r, g, b, isOn);
            return retVal;
        }
        /// <summary>
        /// Takes only a coefficient, with no colour or switch, unlike the four colour setters
        /// above.
        /// </summary>
        public virtual bool SetShininessOfMaterial(string material, double shininessCoef)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetShininessOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetShininessOfMaterial(material, shininessCoef);
            return retVal;
        }
        /// <summary>
        /// envreflexionCoef is forwarded without a range check.
        /// </summary>
        public virtual bool SetEnvReflexionOfMaterial(string material, double envreflexionCoef)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetEnvReflexionOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetEnvReflexionOfMaterial(material, envreflexionCoef);
            return retVal;
        }
        /// <summary>
        /// Mirror of SetDiffuseOfMaterial: every argument after material is ref and receives the
        /// control's values. When the bool is false, this layer leaves in place whatever those
        /// variables then hold.
        /// </summary>
        public virtual bool GetDiffuseOfMaterial(string material, ref double diffuseCoef, ref short r, ref short g, ref short b, ref bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDiffuseOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetDiffuseOfMaterial(material, ref diffuseCoef, ref r, ref g, ref b, ref isOn);
            return retVal;
        }
        /// <summary>
        /// Same ref-output pattern as GetDiffuseOfMaterial, for the ambient set.
        /// </summary>
        public virtual bool GetAmbientOfMaterial(string material, ref double ambientCoef, ref short r, ref short g, ref short b, ref bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetAmbientOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetAmbientOfMaterial(material, ref ambientCoef, ref r, ref g, ref b, ref isOn);
            return retVal;
        }
        /// <summary>
        /// Same ref-output pattern, for the specular set.
        /// </summary>
        public virtual bool GetSpecularOfMaterial(string material, ref double specularCoef, ref short r, ref short g, ref short b, ref bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSpecularOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetSpecularOfMaterial(material, ref specularCoef, ref r, ref g, ref b, ref isOn);
            return retVal;
        }
        /// <summary>
        /// Same ref-output pattern, for the emissive set.
        /// </summary>
        public virtual bool GetEmissiveOfMaterial(string material, ref double emissiveCoef, ref short r, ref short g, ref short b, ref bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEmissiveOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetEmissiveOfMaterial(material, ref emissiveCoef, ref r, ref g, ref b, ref isOn);
            return retVal;
        }
        /// <summary>
        /// shininessCoef is written by the control through the ref parameter.
        /// </summary>
        public virtual bool GetShininessOfMaterial(string material, ref double shininessCoef)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetShininessOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetShininessOfMaterial(material, ref shininessCoef);
            return retVal;
        }
        /// <summary>
        /// envreflexionCoef is written by the control through the ref parameter; check the bool
        /// before using it.
        /// </summary>
        public virtual bool GetEnvReflexionOfMaterial(string material, ref double envreflexionCoef)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetEnvReflexionOfMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetEnvReflexionOfMaterial(material, ref envreflexionCoef);
            return retVal;
        }
        /// <summary>
        /// type is a short code forwarded without mapping, and GetMaterialType below reads it back
        /// through a ref short.
        /// </summary>
        public virtual bool SetMaterialType(string material, short type)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetMaterialType", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetMaterialType(material, type);
            return retVal;
        }
        /// <summary>
        /// type is a ref short that receives the control's value; its incoming value is also passed
        /// in.
        /// </summary>
        public virtual bool GetMaterialType(string material, ref short type)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetMaterialType", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetMaterialType(material, ref type);
            return retVal;
        }
        /// <summary>
        /// dir is typed object and passed through as it is. The light is addressed later by name in
        /// SetLightOn, SetLightColor, SetLightDirection and DeleteLight, and these methods keep no
        /// list of names.
        /// </summary>
        public virtual bool AddDirectionalLight(string name, short r, short g, short b, object dir)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddDirectionalLight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddDirectionalLight(name, r, g, b, dir);
            return retVal;
        }
        public virtual bool SetLightOn(string name, bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetLightOn", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetLightOn(name, isOn);
            return retVal;
        }
        public virtual bool DeleteLight(string name)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteLight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DeleteLight(name);
            return retVal;
        }
        /// <summary>
        /// pos is typed object and fact1 and fact2 are doubles, all forwarded unchanged.
        /// </summary>
        public virtual bool AddPositionalLight(string name, short r, short g, short b, object pos, double fact1, double fact2)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddPositionalLight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddPositionalLight(name, r, g, b, pos, fact1, fact2);
            return retVal;
        }
        /// <summary>
        /// The ten arguments are forwarded in the order shown. pos and dir are both object, so
        /// passing them swapped compiles and is not detected here.
        /// </summary>
        public virtual bool AddSpotLight(string name, short r, short g, short b, object pos, object dir, double ang, double fact1, double fact2, double cn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddSpotLight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.AddSpotLight(name, r, g, b, pos, dir, ang, fact1, fact2, cn);
            return retVal;
        }
        public virtual bool SetLightPosition(string name, object pos)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetLightPosition", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetLightPosition(name, pos);
            return retVal;
        }
        public virtual bool SetLightDirection(string name, object dir)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetLightDirection", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetLightDirection(name, dir);
            return retVal;
        }
        /// <summary>
        /// Returns the control's bool, and this wrapper keeps no flag of its own.
        /// </summary>
        public virtual bool EnableRayTrace(bool isOn)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableRayTrace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.EnableRayTrace(isOn);
            return retVal;
        }
        /// <summary>
        /// r, g and b are shorts passed without clamping, just as in the material setters.
        /// </summary>
        public virtual bool SetLightColor(string name, short r, short g, short b)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetLightColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetLightColor(name, r, g, b);
            return retVal;
        }
        /// <summary>
        /// color is a single short, unlike the r, g, b triples elsewhere, and it is forwarded
        /// without mapping.
        /// </summary>
        public virtual void ForceLineColorOnFace(short color)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ForceLineColorOnFace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ForceLineColorOnFace(color);
        }
        /// <summary>
        /// depth is forwarded unchanged, so 0 or a negative value reaches the control as it is.
        /// </summary>
        public virtual bool SetRayTraceDepth(int depth)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRayTraceDepth", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetRayTraceDepth(depth);
            return retVal;
        }
        /// <summary>
        /// The order is destination first, then source, and the wrapper forwards them in that same
        /// order; swapping them at a call site is not caught here.
        /// </summary>
        public virtual bool CopyMaterial(string destination, string source)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CopyMaterial", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.CopyMaterial(destination, source);
            return retVal;
        }
        /// <summary>
        /// name is forwarded unchanged; the bool from the control is the only success signal.
        /// </summary>
        public virtual bool DeleteBlockDefine(string name)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteBlockDefine", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DeleteBlockDefine(name);
            return retVal;
        }
        /// <summary>
        /// type is a short code forwarded without mapping.
        /// </summary>
        public virtual void SetKeepTex(short type)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetKeepTex", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetKeepTex(type);
        }
        /// <summary>
        /// width and cIndex are forwarded unchanged, and the bool result is the only success signal
        /// this layer gives.
        /// </summary>
        public virtual bool SaveBMPWithRatio(string file, int width, short cIndex)
        {
            if ((object)(this.ocx) == null)
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveBMPWithRatio", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveBMPWithRatio(file, width, cIndex);
            return retVal;
        }
    }
}
