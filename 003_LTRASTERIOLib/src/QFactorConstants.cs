/*
 * Two sets share one numbering: the LEAD and negative entries, running from 1 down to -9, and the
 * ABCQ entries, running from 0 to 11.
 */
namespace LTRASTERIOLib
{
    public enum QFactorConstants
    {
        
        QFACTOR_LEAD_0 = 0,
        
        QFACTOR_LEAD_1 = 1,
        
        QFACTOR_PQ1 = -1,
        
        QFACTOR_PQ2 = -2,
        
        QFACTOR_QFS = -3,
        
        QFACTOR_QMS = -4,
        
        QFACTOR_QS = -5,
        
        QFACTOR_SQS = -6,
        
        QFACTOR_SQT = -7,
        
        QFACTOR_MCQ = -8,
        
        QFACTOR_MC = -9,

        /// <summary>
        /// QFACTOR_ABCQ_LOSSLESS equals QFACTOR_LEAD_0, and QFACTOR_ABCQ_VIRTUALLOSSLESS equals
        /// QFACTOR_LEAD_1, so the numbers 0 and 1 alone cannot show which set was meant, and
        /// ToString may return either name.
        /// </summary>
        QFACTOR_ABCQ_LOSSLESS = 0,
        
        QFACTOR_ABCQ_VIRTUALLOSSLESS = 1,
        
        QFACTOR_ABCQ_REMOVEBORDER = 2,
        
        QFACTOR_ABCQ_ENHANCE = 3,

        QFACTOR_ABCQ_MODIFIED1 = 4,

        QFACTOR_ABCQ_MODIFIED1_FAST = 5,    

        QFACTOR_ABCQ_MODIFIED2 = 6,

        QFACTOR_ABCQ_MODIFIED2_FAST = 7,

        QFACTOR_ABCQ_MODIFIED3 = 8,

        QFACTOR_ABCQ_MODIFIED3_FAST = 9,

        QFACTOR_ABCQ_LOSSLESS_FAST = 10,

        QFACTOR_ABCQ_LOSSY_FAST = 11,
    }
}
