using System;

namespace IndiceReajuste.Basica
{
    /// <summary>
    /// A readjustment index, as IRepIndiceReajuste names it (key CODIGO; the contract keeps it in IDREAJUSTE).
    /// </summary>
    public class basIndiceReajuste
    {
        public Int32 CODIGO { get; set; }
    }
}
