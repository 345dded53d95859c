''' <summary>
''' Contract for objects that can be cloned and can perform a cut.
''' </summary>
public interface IClipboardObject : inherits System.ICloneable
    sub DoCut
end interface
