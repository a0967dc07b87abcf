/*
 * Evaluates numeric functions that map an input array to an output array: a common base class
 * holds domain and range bounds and unpacks sample bytes, and subclasses evaluate sampled grids
 * (type 0), exponential curves (type 2), piecewise stitching of other functions (type 3) and a
 * postfix stack language (type 4). Each subclass's calculate checks argument counts, clamps the
 * inputs in place to the domain, runs its doFunction and clamps the outputs to the range, all
 * inside a diagnostics Push/Pop pair. The subclass methods hide the base ones rather than override
 * them, so they run only when called through the concrete type. Sample data has to be loaded
 * through SamplesRead before a type 0 function is evaluated.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace PriviRia
{
    /// <summary>
    /// Holds the state every function kind shares: domain and range as flattened min/max pairs, one
    /// pair per input or output, plus the unpacked sample tables. Its own calculate and doFunction
    /// return the input array unchanged.
    /// </summary>
    public class functionType
    {
        /// <summary>
        /// Kind tag: -1 here, set to 0, 2, 3 or 4 by the subclass constructors. functionType3 reads
        /// it to decide which concrete class to cast a subfunction to.
        /// </summary>
        public int type;
        /// <summary>
        /// domain[2*i] and domain[2*i+1] bound input i, so the array length is twice the input
        /// count.
        /// </summary>
        public float[] domain;
        /// <summary>
        /// Uses the same pair layout for outputs. A null value means unbounded, and getRange and
        /// the output-count checks handle that case specially.
        /// </summary>
        public float[] range;

        /// <summary>
        /// One row per sample, each holding getNumOutputs raw bytes, filled by SamplesRead.
        /// </summary>
        public byte[][] samples;
        /// <summary>
        /// One row per input tuple, each byte already scaled into its input's domain pair by
        /// InputSamplesRead.
        /// </summary>
        public float[][] inputSamples;

        /// <summary>
        /// Maps x linearly from [xMin, xMax] onto [yMin, yMax], extrapolating outside that span.
        /// Example: x=64 over [0,255] onto [0,1] gives 64/255 ≈ 0.251.
        /// </summary>
        public static float interpolate(float x, float xMin, float xMax, float yMin, float yMax)
        {
            if (xMax == xMin)
            {
                // A zero-width source span has no slope, so NaN is returned instead of dividing by
                // zero.
                return float.NaN;
            }
            return yMin + (x - xMin) * (yMax - yMin) / (xMax - xMin);
        }

        /// <summary>
        /// Splits a flat byte stream into rows of getNumOutputs bytes, filling one row at a time.
        /// Example: 2 outputs and 5 bytes give rows {b0,b1}, {b2,b3}, {b4,0}.
        /// </summary>
        public void SamplesRead(byte[] rawStream)
        {
            int lenthperSample = getNumOutputs();
            // The extra row gives a trailing partial sample a place to go; when the length divides
            // evenly, that last row stays all zero. A range with fewer than two entries makes the
            // per-sample length zero, and this integer division then throws.
            samples = new byte[1 + rawStream.Length / lenthperSample][];

            for (int j = 0; j < 1 + rawStream.Length / lenthperSample; j++)
            {
                samples[j] = new byte[lenthperSample];
            }

            int i, pos, step;
            i = 0;
            pos = 0;
            step = 0;
            for (; i < rawStream.Length; i++)
            {
                samples[step][pos] = rawStream[i];
                pos++;
                if (pos == lenthperSample)
                {
                    pos = 0;
                    step++;
                }
            }
        }

        /// <summary>
        /// Splits rows like SamplesRead, but each row is as wide as the input count, and every byte
        /// is mapped from 0..255 onto the domain pair of its column. Example: domain {0,1,-1,1} and
        /// bytes {255,0} give the row {1,-1}.
        /// </summary>
        public void InputSamplesRead(byte[] rawStream)
        {
            int lenthperSample = domain.Length >> 1;
            inputSamples = new float[1 + rawStream.Length / lenthperSample][];

            for (int j = 0; j < 1 + rawStream.Length / lenthperSample; j++)
            {
                inputSamples[j] = new float[lenthperSample];
            }

            int i, pos, step;
            float f;
            i = 0;
            pos = 0;
            step = 0;
            for (; i < rawStream.Length; i++)
            {
                f = rawStream[i];
                f = interpolate(f, 0, 255, domain[(pos << 1)], domain[(pos << 1) + 1]);
                inputSamples[step][pos] = f;
                pos++;
                if (pos == lenthperSample)
                {
                    pos = 0;
                    step++;
                }
            }
        }

        /// <summary>
        /// Gets a stream object's bytes and unpacks them with the byte-array overload. It reads the
        /// stream parameters first if they have not been read, and decodes the stream only when it
        /// is not already decoded.
        /// </summary>
        public void SamplesRead(RaltafenPDFObject rootObject)
        {
            if (rootObject.streamMetrics == null)
            {
                rootObject.ReadStreamParameters();
            }

            // A negative stream start marks an object with no stream; samples is then left as it
            // was.
            if (rootObject.streamMetrics.streamStart > -1)
            {
                byte[] rawStream;

                if (!rootObject.streamMetrics.parametersRead)
                {
                    rootObject.ReadStreamParameters();
                }

                if (!rootObject.streamMetrics.streamIsDecoded)
                {
                    rawStream = rootObject.StreamDecode(false);
                }
                else
                {
                    rawStream = rootObject.streamMetrics.stream;
                }

                SamplesRead(rawStream);

            }
        }

        /// <summary>
        /// Clamps x into [xMin, xMax]. The lower bound is tested first, so it wins if the bounds
        /// are inverted.
        /// </summary>
        public float clip(float x, float xMin, float xMax)
        {
            if (x < xMin)
                return xMin;
            else if (x > xMax)
                return xMax;
            else
                return x;
        }


        /// <summary>
        /// By default there is one input and one output, each bounded to [0, 1].
        /// </summary>
        public functionType()
        {
            type = -1;
            domain = new float[2];
            domain[0] = 0.0f;
            domain[1] = 1.0f;

            range = new float[2];
            range[0] = 0.0f;
            range[1] = 1.0f;
        }

        public float getDomain(int i)
        {
            return domain[i];
        }

        public int getNumInputs()
        {
            // Both counts are half the pair-array length; the shift drops an odd trailing entry.
            return domain.Length >> 1;
        }

        public int getNumOutputs()
        {
            if (range == null)
            {
                return 0;
            }
            return range.Length >> 1;
        }

        /// <summary>
        /// With no range, even (lower) indexes give float.MinValue and odd (upper) ones give
        /// float.MaxValue, so clamping against them leaves values unchanged.
        /// </summary>
        public float getRange(int i)
        {
            if (range == null)
            {
                if ((i & 1) == 0)
                    return float.MinValue;
                else
                    return float.MaxValue;
            }// if
            return range[i];
        }

        /// <summary>
        /// These base evaluators hand the input array straight back.
        /// </summary>
        public float[] calculate(float[] inputs)
        {
            return inputs;
        }

        public float[] calculate(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            return inputs;
        }


        public float[] doFunction(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            return inputs;
        }

    }

    /// <summary>
    /// Sampled function: inputs are mapped to coordinates in a grid of samples, outputs are
    /// interpolated between neighbouring grid points, and the results are mapped through decode.
    /// </summary>
    public class functionType0 : functionType
    {
        /// <summary>
        /// Number of grid points per input dimension; encoded coordinates are clamped to
        /// 0..size[j]-1.
        /// </summary>
        public int[] size;
        /// <summary>
        /// Sets the full-scale value 2^bitsPerSample - 1 that interpolated samples are mapped from.
        /// </summary>
        public int bitsPerSample;
        /// <summary>
        /// 1 selects multilinear interpolation. Any other value takes the multicubic path, which
        /// returns the same multilinear result.
        /// </summary>
        public int order;
        /// <summary>
        /// Optional per-input pairs that map the domain onto grid coordinates; when null, getEncode
        /// uses 0 and size-1.
        /// </summary>
        public float[] encode;
        /// <summary>
        /// Optional per-output pairs that map sample values to results; when null, the range pair
        /// is used.
        /// </summary>
        public float[] decode;

        public functionType0()
        {
            type = 0;
        }


        /// <summary>
        /// Picks one corner of the grid cell around encoded. A set bit i in map takes the ceiling
        /// of coordinate i, and a clear bit takes the floor. Example: encoded {1.3, 2.7} with map 1
        /// reads grid point {2, 2}.
        /// </summary>
        private float getSample(float[] encoded, int map, int od)
        {
            int[] temp = new int[encoded.Length];
            for (int i = 0; i < temp.Length; i++)
            {
                if ((map & (1 << i)) == 0)
                {
                    temp[i] = (int)Math.Floor(encoded[i]);
                }
                else
                {
                    temp[i] = (int)Math.Ceiling(encoded[i]);
                }
            }
            return getSample(temp, od);
        }

        /// <summary>
        /// Flattens the grid indexes with the first dimension varying fastest, then reads output
        /// column od of that row. Example: size {4,3} and values {2,1} give position 2 + 1*4 = 6.
        /// </summary>
        protected int getSample(int[] values, int od)
        {
            int factor = 1;

            int position = 0;
            for (int j = 0; j < values.Length; j++)
            {
                position += (factor * values[j]);
                factor *= getSize(j);
            }
            return samples[position][od];
        }

        /// <summary>
        /// Without an encode array, input i spans its whole grid axis: even index gives 0, odd
        /// gives size[i/2]-1. Example: index 3 with size {4,3} gives 2.
        /// </summary>
        protected float getEncode(int i)
        {
            if (encode != null)
            {
                return encode[i];
            }
            if ((i & 1) == 0)
            {
                return 0;
            }
            else
            {
                return getSize(i / 2) - 1;
            }
        }

        protected int getSize(int dimension)
        {
            return size[dimension];
        }

        /// <summary>
        /// Without decode pairs, outputs use the range pair, which itself falls back to unbounded
        /// limits when range is null.
        /// </summary>
        protected float getDecode(int i)
        {
            if (decode != null)
            {
                return decode[i];
            }
            return getRange(i);
        }


        private float multicubicInterpolate(float[] encoded, int od)
        {
            return multilinearInterpolate(encoded, od);
        }

        /// <summary>
        /// Interpolates across the simplex that holds the point, reading n+1 samples instead of all
        /// 2^n cell corners. It starts at the floor corner, then steps along the dimension with the
        /// largest unused fraction each time, adding that fraction times the change in sample.
        /// Example in 2D with fractions {0.3, 0.7}: y = s(0,0) + 0.7*(s(0,1)-s(0,0)) +
        /// 0.3*(s(1,1)-s(0,1)).
        /// </summary>
        private float multilinearInterpolate(float[] encoded, int od)
        {
            float[] delta = new float[encoded.Length];
            for (int j = 0; j < delta.Length; j++)
            {
                delta[j] = (float)(encoded[j] - Math.Floor(encoded[j]));
            }
            int bit = 0;
            float lower = getSample(encoded, bit, od);
            float y = lower;
            for (int i = 0; i < delta.Length; i++)
            {
                int index = 0;
                float largest = -1;
                // Fractions lie in [0, 1), so starting at -1 always finds an unused dimension; on
                // ties the lowest index wins.
                for (int j = 0; j < delta.Length; j++)
                {
                    if (delta[j] > largest)
                    {
                        largest = delta[j];
                        index = j;
                    }
                }
                // The bit stays set, so every later corner keeps each dimension already stepped
                // along.
                bit |= 1 << index;
                float upper = getSample(encoded, bit, od);
                y += delta[index] * (upper - lower);
                lower = upper;
                // Marks the dimension as used, so the next pass picks the next largest fraction.
                delta[index] = -1;
            }
            return y;
        }

        /// <summary>
        /// Maps each input through its domain pair into grid coordinates and clamps them to the
        /// grid. It then interpolates one value per output and maps each from 0..2^bitsPerSample-1
        /// onto its decode pair. Example: domain [0,1] and size 5 turn input 0.6 into coordinate
        /// 2.4, between grid points 2 and 3.
        /// </summary>
        public float[] doFunction(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            float[] encoded = new float[getNumInputs()];
            for (int j = 0; j < getNumInputs(); j++)
            {
                encoded[j] = interpolate(inputs[j + inputOffset],
                        getDomain(2 * j), getDomain(2 * j + 1),
                        getEncode(2 * j), getEncode(2 * j + 1));
                // Clamping keeps both the floor and the ceiling corners on grid points that exist.
                encoded[j] = Math.Max(encoded[j], 0);
                encoded[j] = Math.Min(encoded[j], (size[j] - 1));
            }
            for (int j = 0; j < getNumOutputs(); j++)
            {
                if (order == 1)
                {
                    outputs[j + outputOffset] = multilinearInterpolate(encoded, j);
                }
                else
                {
                    outputs[j + outputOffset] = multicubicInterpolate(encoded, j);
                }
            }
            // Decoding runs after every output is interpolated; with 8 bits the source span is
            // 0..255, the span of a byte sample.
            for (int j = 0; j < outputs.Length; j++)
            {
                outputs[j + outputOffset] = interpolate(outputs[j + outputOffset],
                        0.0f, (float)(Math.Pow(2, bitsPerSample) - 1),
                        getDecode(2 * j), getDecode(2 * j + 1));
            }
            return outputs;
        }

        /// <summary>
        /// Allocates an output array of the output count and fills it from offset 0.
        /// </summary>
        public float[] calculate(float[] inputs)
        {
            float[] outputs = new float[getNumOutputs()];
            calculate(inputs, 0, outputs, 0);
            return outputs;
        }

        /// <summary>
        /// Validates sizes, clamps inputs to the domain, evaluates, then clamps outputs to the
        /// range. Both clamps write in place: into the caller's inputs array and into the returned
        /// outputs array.
        /// </summary>
        public float[] calculate(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            ChpPdfDiagnostics.Push("functionType0.calculate", 18);
            if (inputs.Length - inputOffset < getNumInputs())
            {
                ChpPdfDiagnostics.AddEntry("Wrong number of inputs to function", 28, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            if (range != null && (outputs.Length - outputOffset < getNumOutputs()))
            {
                ChpPdfDiagnostics.AddEntry("Wrong number of outputs to function", 29, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }

            for (int i = 0; i < inputs.Length; i++)
            {
                inputs[i] = Math.Max(inputs[i], getDomain(2 * i));
                inputs[i] = Math.Min(inputs[i], getDomain(2 * i + 1));
            }
            // The returned array replaces outputs, so the range clamp acts on whatever doFunction
            // hands back.
            outputs = doFunction(inputs, inputOffset, outputs, outputOffset);
            // With a null range the condition is false at once, so outputs stay unclamped.
            for (int i = 0; range != null && i < outputs.Length; i++)
            {
                outputs[i] = Math.Max(outputs[i], getRange(2 * i));
                outputs[i] = Math.Min(outputs[i], getRange(2 * i + 1));
            }
            ChpPdfDiagnostics.Pop();
            return outputs;
        }

    }

    /// <summary>
    /// Exponential interpolation between two output vectors, C0 and C1, driven by a single input.
    /// </summary>
    public class functionType2 : functionType
    {
        public float[] C0;
        public float[] C1;
        /// <summary>
        /// Exponent applied to the input; N = 1 makes the result linear between C0 and C1.
        /// </summary>
        public float N;

        public functionType2()
        {
            type = 2;
        }

        /// <summary>
        /// Only inputs[inputOffset] is read. Example: C0 {0}, C1 {1}, N 2 and x 0.5 give 0 +
        /// 0.25*(1-0) = 0.25. A negative x with a non-integer N makes Math.Pow return NaN.
        /// </summary>
        public float[] doFunction(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            float x = inputs[inputOffset];
            for (int j = 0; j < getNumOutputs(); j++)
            {
                outputs[j + outputOffset] = C0[j] + (float)(Math.Pow(x, N) * (C1[j] - C0[j]));
            }
            return outputs;
        }

        public float[] calculate(float[] inputs)
        {
            float[] outputs = new float[getNumOutputs()];
            calculate(inputs, 0, outputs, 0);
            return outputs;
        }

        public float[] calculate(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            ChpPdfDiagnostics.Push("functionType2.calculate", 19);
            if (inputs.Length - inputOffset < getNumInputs())
            {
                ChpPdfDiagnostics.AddEntry("Wrong number of inputs to function", 30, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            if (range != null && (outputs.Length - outputOffset < getNumOutputs()))
            {
                ChpPdfDiagnostics.AddEntry("Wrong number of outputs to function", 31, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            for (int i = 0; i < inputs.Length; i++)
            {
                inputs[i] = Math.Max(inputs[i], getDomain(2 * i));
                inputs[i] = Math.Min(inputs[i], getDomain(2 * i + 1));
            }
            outputs = doFunction(inputs, inputOffset, outputs, outputOffset);
            for (int i = 0; range != null && i < outputs.Length; i++)
            {
                outputs[i] = Math.Max(outputs[i], getRange(2 * i));
                outputs[i] = Math.Min(outputs[i], getRange(2 * i + 1));
            }
            ChpPdfDiagnostics.Pop();
            return outputs;
        }
    }

    /// <summary>
    /// Stitching function: bounds splits one input's domain into segments. Each segment's slice of
    /// x is mapped onto that segment's encode pair and passed to the matching subfunction in
    /// functionList.
    /// </summary>
    public class functionType3 : functionType
    {
        public List<functionType> functionList;
        /// <summary>
        /// Segment k spans bounds[k] to bounds[k+1], so bounds holds one more entry than the number
        /// of segments.
        /// </summary>
        public float[] bounds;
        /// <summary>
        /// One pair per segment: the interval that segment's slice of x is rescaled onto.
        /// </summary>
        public float[] encode;

        /// <summary>
        /// Scratch fields that every doFunction call overwrites. They hold the last subfunction
        /// reached and its result, and all calls on the instance share them.
        /// </summary>
        private functionType0 T0;
        private functionType2 T2;
        private float[] outf;

        public functionType3()
        {
            functionList = new List<functionType>();
            type = 3;
        }

        /// <summary>
        /// Finds the segment that holds x, rescales x into that segment's encode pair, evaluates
        /// the subfunction on that one value and copies its outputs into outputs at the offset.
        /// </summary>
        public float[] doFunction(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            float x = inputs[inputOffset];
            int index;
            // Scans down from the last segment to the first whose lower edge is at or below x.
            // Example: bounds {0, 0.5, 1} and x 0.7 stop at index 1, and 0.7 is mapped over [0.5,
            // 1]. x must not be below bounds[0], or the index falls below zero.
            for (index = bounds.Length - 2; x < bounds[index]; index--) ;
            x = interpolate(x, bounds[index], bounds[index + 1],
                    encode[2 * index], encode[2 * index + 1]);
            // The cast to the concrete class is what selects its calculate, since the subclass
            // methods hide the base ones; a nested stitching function recurses here.
            if (functionList[index].type == 0)
            {
                T0 = (functionType0)functionList[index];
                outf = T0.calculate(new float[] { x });
            }
            else if (functionList[index].type == 3)
            {
                outf = ((functionType3)functionList[index]).calculate(new float[] { x });
            }
            else if (functionList[index].type == 4)
            {
                outf = ((functionType4)functionList[index]).calculate(new float[] { x });
            }
            else
            {
                // Any other type value is treated as exponential, and the cast throws if the
                // subfunction is not a functionType2.
                T2 = (functionType2)functionList[index];
                outf = T2.calculate(new float[] { x });
            }
            for (int j = 0; j < outf.Length; j++)
            {
                outputs[j + outputOffset] = outf[j];
            }
            return outputs;
        }

        /// <summary>
        /// A stitching function takes exactly one input, whatever the domain length.
        /// </summary>
        public int getNumInputs()
        {
            return 1;
        }

        /// <summary>
        /// The output count comes from the first subfunction, so functionList must not be empty.
        /// </summary>
        public int getNumOutputs()
        {
            return functionList[0].getNumOutputs();
        }

        public float[] calculate(float[] inputs)
        {
            float[] outputs = new float[getNumOutputs()];
            calculate(inputs, 0, outputs, 0);
            return outputs;
        }

        public float[] calculate(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            ChpPdfDiagnostics.Push("functionType3.calculate", 20);
            if (inputs.Length - inputOffset < getNumInputs())
            {
                ChpPdfDiagnostics.AddEntry("Wrong number of inputs to function", 32, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            if (range != null && (outputs.Length - outputOffset < getNumOutputs()))
            {
                ChpPdfDiagnostics.AddEntry("Wrong number of outputs to function", 33, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            for (int i = 0; i < inputs.Length; i++)
            {
                inputs[i] = Math.Max(inputs[i], getDomain(2 * i));
                inputs[i] = Math.Min(inputs[i], getDomain(2 * i + 1));
            }
            outputs = doFunction(inputs, inputOffset, outputs, outputOffset);
            for (int i = 0; range != null && i < outputs.Length; i++)
            {
                outputs[i] = Math.Max(outputs[i], getRange(2 * i));
                outputs[i] = Math.Min(outputs[i], getRange(2 * i + 1));
            }
            ChpPdfDiagnostics.Pop();
            return outputs;
        }

    }

    /// <summary>
    /// Postfix calculator function: the script is split into words once and run on a float stack
    /// that starts as the input array; the final stack is the result.
    /// </summary>
    public class functionType4 : functionType
    {

        /// <summary>
        /// Program text; exec reads it only while words is still null.
        /// </summary>
        public String functionScript;
        /// <summary>
        /// Cached tokens; while non-null, exec skips tokenizing.
        /// </summary>
        public String[] words;


        public functionType4()
        {
            words = null;
            type = 4;
        }

        /// <summary>
        /// Returns a new array one longer with newValue as its last element, the top of the stack.
        /// </summary>
        private float[] push(float newValue, float[] vector)
        {
            float[] temp = new float[vector.Length + 1];
            Array.Copy(vector, temp, vector.Length);
            temp[temp.Length - 1] = newValue;
            return temp;
        }

        /// <summary>
        /// Returns a new array without the top element. An empty stack logs a diagnostic and gets
        /// an empty array back instead of an exception.
        /// </summary>
        private float[] pop(float[] vector)
        {
            if (vector.Length == 0)
            {
                ChpPdfDiagnostics.AddEntry("Stack underflow in type 4 function", 34, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, false);
                return new float[0];
            }
            float[] temp = new float[vector.Length - 1];
            Array.Copy(vector, temp, temp.Length);
            return temp;
        }

        /// <summary>
        /// Returns the index of the brace that closes the one at open, counting nesting depth, or
        /// the last word index when none matches. Example: words {, 1, {, 2, }, } from 0 return 5.
        /// </summary>
        private int closingBrace(int open)
        {
            int depth = 0;
            for (int k = open; k < words.Length; k++)
            {
                if (words[k] == "{")
                    depth++;
                else if (words[k] == "}" && --depth == 0)
                    return k;
            }
            return words.Length - 1;
        }

        /// <summary>
        /// Runs with the whole inputs array as the starting stack, ignoring both offsets and the
        /// passed outputs; the returned stack becomes the outputs.
        /// </summary>
        public float[] doFunction(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            outputs = exec(functionScript, inputs);

            return outputs;
        }

        public float[] calculate(float[] inputs)
        {
            float[] outputs = new float[getNumOutputs()];
            return calculate(inputs, 0, outputs, 0);
        }

        public float[] calculate(float[] inputs, int inputOffset, float[] outputs, int outputOffset)
        {
            ChpPdfDiagnostics.Push("functionType4.calculate", 21);
            if (inputs.Length - inputOffset < getNumInputs())
            {
                ChpPdfDiagnostics.AddEntry("Wrong number of inputs to function", 35, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            if (range != null && (outputs.Length - outputOffset < getNumOutputs()))
            {
                ChpPdfDiagnostics.AddEntry("Wrong number of outputs to function", 36, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
            }
            for (int i = 0; i < inputs.Length; i++)
            {
                inputs[i] = Math.Max(inputs[i], getDomain(2 * i));
                inputs[i] = Math.Min(inputs[i], getDomain(2 * i + 1));
            }
            outputs = doFunction(inputs, inputOffset, outputs, outputOffset);
            for (int i = 0; range != null && i < outputs.Length; i++)
            {
                outputs[i] = Math.Max(outputs[i], getRange(2 * i));
                outputs[i] = Math.Min(outputs[i], getRange(2 * i + 1));
            }
            ChpPdfDiagnostics.Pop();
            return outputs;
        }

        /// <summary>
        /// Interprets words from left to right. Operators read the top of vector (its last element)
        /// and mostly replace their operands by way of pop and push. Braces drive control flow: a
        /// condition is consumed when a block opens, and if, ifelse and closing braces do nothing.
        /// </summary>
        public float[] exec(String command, float[] vector)
        {
            ChpPdfDiagnostics.Push("FunctioneType4.exec", 22);

            // Tokenizing happens once; later calls reuse words even if command differs.
            if (words == null)
            {
                char[] separator = { ' ' };

                // Padding the braces lets them split off even when written against other tokens,
                // and turning every whitespace kind into a space lets one separator do all the
                // splitting. Example: {2 mul} becomes {, 2, mul and }.
                command = command.Replace("{", " { ");
                command = command.Replace("}", " } ");
                command = command.Replace("\r", " ");
                command = command.Replace("\n", " ");
                command = command.Replace("\t", " ");
                command = command.Replace("\v", " ");
                command = command.Replace("\0", " ");

                words = command.Split(separator, StringSplitOptions.RemoveEmptyEntries);
            }
            int i = 0;
            bool done = false;
            float num;
            int format;

            // Any exception, such as reading below the bottom of a short stack, ends the run; the
            // stack as it stood is then returned.
            try
            {
                while (!done)
                {
                    switch (words[i])
                    {
                        case "add":
                            // Binary operators use the second-from-top as the left operand and the
                            // top as the right: 7 2 sub leaves 5.
                            num = vector[vector.Length - 2] + vector[vector.Length - 1];
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "sub":
                            num = vector[vector.Length - 2] - vector[vector.Length - 1];
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "mul":
                            num = vector[vector.Length - 2] * vector[vector.Length - 1];
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "div":
                            num = vector[vector.Length - 2] / vector[vector.Length - 1];
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "idiv":
                            // Both operands are truncated to int first, so 7.9 2.1 idiv gives 7/2
                            // = 3. An int divisor of zero throws and ends the run through the
                            // catch.
                            format = ((int)vector[vector.Length - 2] / (int)vector[vector.Length - 1]);
                            num = format;
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "mod":
                            // The result takes the sign of the dividend: -7 3 mod gives -1.
                            format = ((int)vector[vector.Length - 2] % (int)vector[vector.Length - 1]);
                            num = format;
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "neg":
                            // Unary operators overwrite the top element in place instead of
                            // building a new array.
                            vector[vector.Length - 1] = -vector[vector.Length - 1];
                            break;
                        case "abs":
                            vector[vector.Length - 1] = Math.Abs(vector[vector.Length - 1]);
                            break;
                        case "ceiling":
                            vector[vector.Length - 1] = (float)(Math.Ceiling(vector[vector.Length - 1]));
                            break;
                        case "floor":
                            vector[vector.Length - 1] = (float)(Math.Floor(vector[vector.Length - 1]));
                            break;
                        case "round":
                            // Math.Round sends halves to the even neighbour: 2.5 gives 2 and 3.5
                            // gives 4.
                            vector[vector.Length - 1] = (float)(Math.Round(vector[vector.Length - 1]));
                            break;
                        case "truncate":
                            vector[vector.Length - 1] = (float)(Math.Truncate(vector[vector.Length - 1]));
                            break;
                        case "sqrt":
                            vector[vector.Length - 1] = (float)(Math.Sqrt(vector[vector.Length - 1]));
                            break;
                        case "sin":
                            // Angles are in degrees: 90 sin gives 1.
                            vector[vector.Length - 1] = (float)(Math.Sin(vector[vector.Length - 1] * Math.PI / 180.0));
                            break;
                        case "cos":
                            vector[vector.Length - 1] = (float)(Math.Cos(vector[vector.Length - 1] * Math.PI / 180.0));
                            break;
                        case "atan":
                            // num den atan gives the angle of (den, num) in degrees, shifted into
                            // [0, 360). Example: 1 -1 atan gives 135, and -1 0 atan gives -90 +
                            // 360 = 270.
                            float den = vector[vector.Length - 1];
                            float num0 = vector[vector.Length - 2];

                            vector = pop(vector);
                            vector = pop(vector);
                            num = (float)(Math.Atan2(num0, den) * 180.0 / Math.PI);
                            if (num < 0)
                            {
                                num += 360;
                            }
                            vector = push(num, vector);
                            break;
                        case "exp":
                            // Raises the second-from-top to the power of the top: 2 3 exp gives 8.
                            num = (float)(Math.Pow(vector[vector.Length - 2], vector[vector.Length - 1]));
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "ln":
                            vector[vector.Length - 1] = (float)(Math.Log(vector[vector.Length - 1]));
                            break;
                        case "log":
                            vector[vector.Length - 1] = (float)(Math.Log10(vector[vector.Length - 1]));
                            break;
                        case "cvi":
                            // The cast truncates toward zero: -2.7 cvi gives -2.
                            vector[vector.Length - 1] = (int)vector[vector.Length - 1];
                            break;
                        case "cvr":
                            //Convert to real
                            break;
                        case "eq":
                            // Comparisons subtract the operands and test the difference, leaving 1
                            // for true and 0 for false.
                            num = vector[vector.Length - 2] - vector[vector.Length - 1];
                            if (num == 0)
                            {
                                num = 1;
                            }
                            else
                            {
                                num = 0;
                            }
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "ne":
                            num = vector[vector.Length - 2] - vector[vector.Length - 1];
                            if (num == 0)
                            {
                                num = 0;
                            }
                            else
                            {
                                num = 1;
                            }
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "gt":
                            num = vector[vector.Length - 2] - vector[vector.Length - 1];
                            if (num > 0)
                            {
                                num = 1;
                            }
                            else
                            {
                                num = 0;
                            }
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "ge":
                            num = vector[vector.Length - 2] - vector[vector.Length - 1];
                            if (num >= 0)
                            {
                                num = 1;
                            }
                            else
                            {
                                num = 0;
                            }
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "lt":
                            num = vector[vector.Length - 2] - vector[vector.Length - 1];
                            if (num < 0)
                            {
                                num = 1;
                            }
                            else
                            {
                                num = 0;
                            }
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "le":
                            num = vector[vector.Length - 2] - vector[vector.Length - 1];
                            if (num <= 0)
                            {
                                num = 1;
                            }
                            else
                            {
                                num = 0;
                            }
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "and":
                            // Logical operators act on int casts, so 1 and 0 behave as booleans
                            // and other values combine bitwise: 6 3 and gives 2.
                            num = (int)vector[vector.Length - 2] & (int)vector[vector.Length - 1];
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "or":
                            num = (int)vector[vector.Length - 2] | (int)vector[vector.Length - 1];
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "xor":
                            num = (int)vector[vector.Length - 2] ^ (int)vector[vector.Length - 1];
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "not":
                            // A bitwise complement: 1 not gives -2 and 0 not gives -1.
                            num = ~((int)vector[vector.Length - 1]);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "bitshift":
                            // A positive count shifts left; zero or a negative count shifts right
                            // by its negation. Example: 1 3 bitshift gives 8 and 8 -2 bitshift
                            // gives 2.
                            if (vector[vector.Length - 1] > (float)0.0)
                            {
                                num = ((int)vector[vector.Length - 2]) << ((int)vector[vector.Length - 1]);
                            }
                            else
                            {
                                num = ((int)vector[vector.Length - 2]) >> (-(int)vector[vector.Length - 1]);
                            }
                            vector = pop(vector);
                            vector = pop(vector);
                            vector = push(num, vector);
                            break;
                        case "true":
                            vector = push(num = 1, vector);
                            break;
                        case "false":
                            vector = push(num = 0, vector);
                            break;
                        case "if":
                        case "ifelse":
                            //the condition is taken where the block opens
                            break;
                        case "pop":
                            vector = pop(vector);
                            break;
                        case "exch":
                            // Swaps the top two elements in place.
                            num = vector[vector.Length - 2];
                            vector[vector.Length - 2] = vector[vector.Length - 1];
                            vector[vector.Length - 1] = num;
                            break;
                        case "dup":
                            num = vector[vector.Length - 1];
                            vector = push(num, vector);
                            break;
                        case "copy":
                            // n copy duplicates the top n elements in order: a b c 2 copy leaves a
                            // b c b c.
                            format = (int)vector[vector.Length - 1];
                            vector = pop(vector);
                            // The start index is taken before any push, and pushes only append, so
                            // j keeps pointing at the original elements.
                            for (int j = vector.Length - format; format > 0; format--)
                            {
                                vector = push(vector[j++], vector);
                            }
                            break;
                        case "index":
                            // The -2 steps over the count itself: with a b c 1 on the stack it
                            // reads b, and the count is then replaced by b; 0 index duplicates the
                            // top.
                            float ind = vector[vector.Length - 2 - (int)(vector[vector.Length - 1])];
                            vector = pop(vector);
                            vector = push(ind, vector);
                            break;
                        case "roll":
                            // n j roll: format holds the shift j, and n the number of top elements
                            // rotated.
                            format = (int)vector[vector.Length - 1];
                            int n = (int)vector[vector.Length - 2];
                            vector = pop(vector);
                            vector = pop(vector);
                            // A count below zero or deeper than the stack throws, and the catch
                            // ends the run.
                            if (n < 0 || n > vector.Length)
                            {
                                throw new ArgumentOutOfRangeException("roll");
                            }
                            if (n > 0)
                            {
                                // Taking the shift modulo n bounds the number of single steps; the
                                // sign of format is kept.
                                format %= n;
                            }
                            int first = vector.Length - n;
                            float[] temproll = new float[n];
                            while (format != 0)
                            {
                                if (format > 0)
                                {
                                    // One positive step moves the top element to the bottom of the
                                    // block: a b c 3 1 roll gives c a b.
                                    Array.Copy(vector, first, temproll, 1, n - 1);
                                    temproll[0] = vector[first + n - 1];
                                    Array.Copy(temproll, 0, vector, first, n);
                                    format--;
                                }
                                else
                                {
                                    // One negative step moves the block's bottom element to the
                                    // top: a b c 3 -1 roll gives b c a.
                                    Array.Copy(vector, first + 1, temproll, 0, n - 1);
                                    temproll[temproll.Length - 1] = vector[first];
                                    Array.Copy(temproll, 0, vector, first, n);
                                    format++;
                                }
                            }
                            break;
                        // Blocks are not run as units; the loop walks into them word by word and
                        // only decides here whether to skip one.
                        case "{":
                            format = closingBrace(i);
                            // A block that directly follows a closing brace and comes before
                            // ifelse is the else branch. It is reached only after the then branch
                            // has run, so the loop jumps to its closing brace.
                            if (i > 0 && words[i - 1] == "}" && format + 1 < words.Length && words[format + 1] == "ifelse")
                            {
                                i = format;
                            }
                            else if (format + 1 < words.Length && (words[format + 1] == "if" || words[format + 1] == "{"))
                            {
                                // The block before if, or the first block of an ifelse, pops the
                                // condition. Zero jumps to the word after the block, so the
                                // increment steps past if, or past the else block's opening brace
                                // so that the else body runs. A block followed by neither, such as
                                // the braces around the whole program, is simply entered.
                                num = vector[vector.Length - 1];
                                vector = pop(vector);
                                if (num == (float)0.0)
                                {
                                    i = format + 1;
                                }
                            }
                            break;
                        case "}":
                            break;
                        default:
                            //ok, it isn't an operator.
                            //is it a number?
                            if (!LowLevelParser.FloatTryParse(words[i], out num))
                            {
                                // A word that is neither an operator nor a number is logged, and
                                // num is still pushed.
                                ChpPdfDiagnostics.AddEntry("Syntax error in type 4 function", 37, -1, ChpPdfDiagnostics.RaltafenDiagnosticsLevel.RaltafenDiagnosticLevel_Error, true);
                            }
                            vector = push(num, vector);

                            break;
                    }
                    i++;
                    if (i >= words.Length)
                        done = true;
                }
            }
            catch (Exception e)
            {
                // The catch only writes the message to the console; the partly evaluated stack is
                // still returned.
                Console.WriteLine("FuctionType4:" + e.Message);   //possibly too many {} or not enough
            }
            // Pop sits after the catch, so the diagnostics context closes on both the normal and
            // the failing path.
            ChpPdfDiagnostics.Pop();
            return vector;
        }

    }
}
