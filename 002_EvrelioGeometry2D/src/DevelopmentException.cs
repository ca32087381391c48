namespace Evrelio.Geometry2D
{
  using System;

  /// <summary>
  /// Raised for a case the code does not handle yet.
  /// </summary>
  [Serializable]
  public class DevelopmentException : Exception
  {
    #region LifeCycle
    public DevelopmentException(string format, params object[] args)
      : base(string.Format(format, args))
    {
    }
    #endregion
  }
}
